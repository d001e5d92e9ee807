' Stand-in for the maker's message list (TORTERIO.TORTERIOTools.TORTERIOMessaging): keeps each
' message with a rising id and shows them in a message box.
Namespace TORTERIO.TORTERIOTools
    Public Module TORTERIOMessaging

        Public Enum MsgTypes
            Info
            Critical
        End Enum

        Private Class Message
            Public ID As Long
            Public Type As MsgTypes
            Public Text As String
        End Class

        Private ReadOnly Messages As New List(Of Message)

        ''' <summary>Keeps the message (with the error's text where one is given) and shows it at once where showMsg is True.</summary>
        Public Sub MessageAdd(Text As String, Source As String, Optional ErrObj As Object = Nothing, Optional MsgType As MsgTypes = MsgTypes.Critical, Optional showMsg As Boolean = False, Optional Owner As IWin32Window = Nothing)
            If TypeOf ErrObj Is Exception Then
                Text &= " (" & DirectCast(ErrObj, Exception).Message & ")"
            ElseIf TypeOf ErrObj Is ErrObject Then
                Text &= " (" & DirectCast(ErrObj, ErrObject).Description & ")"
            End If
            Text &= " [" & Source & "]"
            SyncLock Messages
                Messages.Add(New Message With {.ID = Messages.Count + 1, .Type = MsgType, .Text = Text})
            End SyncLock
            If showMsg Then MessageBox.Show(Owner, Text, MsgType.ToString, MessageBoxButtons.OK, If(MsgType = MsgTypes.Critical, MessageBoxIcon.Error, MessageBoxIcon.Information))
        End Sub

        ''' <summary>The id of the newest message of that type, 0 where there is none.</summary>
        Public Function MessagesLastID(MsgType As MsgTypes) As Long
            SyncLock Messages
                Return Messages.Where(Function(M) M.Type = MsgType).Select(Function(M) M.ID).DefaultIfEmpty(0).Max()
            End SyncLock
        End Function

        ''' <summary>Whether a critical message came after that id.</summary>
        Public Function MessagesErrOccured(FromID As Long) As Boolean
            Return MessagesLastID(MsgTypes.Critical) > FromID
        End Function

        ''' <summary>Shows in one box the messages after that id whose type is at least MinType.</summary>
        ''' <remarks>Flag1 and Flag2 are called with False only; the stand-in gives them no meaning.</remarks>
        Public Sub MessagesShow(FromID As Long, MinType As MsgTypes, Owner As IWin32Window, Optional Flag1 As Boolean = False, Optional Flag2 As Boolean = False)
            Dim Text As String
            SyncLock Messages
                Text = String.Join(vbCrLf, Messages.Where(Function(M) M.ID > FromID AndAlso M.Type >= MinType).Select(Function(M) M.Type.ToString & ": " & M.Text))
            End SyncLock
            MessageBox.Show(Owner, Text, "Meldungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

    End Module
End Namespace
