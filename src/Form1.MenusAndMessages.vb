Option Strict Off
Option Explicit On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter

    ' Windows messages that count as user activity for the time-out (PreFilterMessage).
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_LBUTTONUP As Integer = &H202
    Private Const WM_LBUTTONDBLCLK As Integer = &H203
    Private Const WM_RBUTTONDOWN As Integer = &H204
    Private Const WM_RBUTTONUP As Integer = &H205

    ''' <summary>
    ''' GetSamples queues SetSamples through this; GetLocations runs SetLocations through the other.
    ''' </summary>
    Private Delegate Sub SampleDelegate()
    Private Delegate Sub LocationDelegate()

    ''' <summary>
    ''' Location types by their index in the tree's image list (modLocations.GetImageList). A box
    ''' (SubLocation) is the only type that holds sublocations.
    ''' </summary>
    Public Enum lngLocationTypeEnum As Long
        SubLocation = 7
    End Enum

    ''' <summary>
    ''' Sorts the location tree's sibling nodes by their text.
    ''' </summary>
    Private Class NodeSorter
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return String.Compare(CType(x, TreeNode).Text, CType(y, TreeNode).Text)
        End Function
    End Class

    ''' <summary>
    ''' Stores the fingerprint of the current location's samples, so the poll (bgwSamples_DoWork)
    ''' does not reload for the user's own changes.
    ''' </summary>
    Public Sub SetLastSampleCheck()
        bgwLastSampleCheck = SamplesFingerprint()
    End Sub

    ''' <summary>
    ''' Shows or enables the ribbon groups, buttons and context-menu items by the current user's
    ''' rights (users.Can*). StartApp hides the configuration and admin groups; CanAdmin shows them.
    ''' </summary>
    Private Sub SetMenus()
        Dim dr As DataRow = Nothing
        If CurrentUser <> "" Then
            Dim dt As DataTable = DoParamSql("select * from users where username=@p0;", CurrentUser)
            If dt.Rows.Count > 0 Then dr = dt.Rows(0)
        End If

        Dim bAdmin As Boolean = UserCan(dr, "canadmin")
        rbgrpConfig.Visible = bAdmin
        rbgrpAdmin.Visible = bAdmin
        rbcmdUsers.Enabled = UserCan(dr, "canusers")
        rbmnuProjects.Enabled = UserCan(dr, "canprojects")
        rbcmdSampleTypes.Enabled = UserCan(dr, "cansampletypes")

        Dim bLocations As Boolean = UserCan(dr, "canlocations")
        rbcmdLocationsNew.Enabled = bLocations
        rbcmdLocationsDuplicate.Enabled = bLocations
        rbcmdLocationsMove.Enabled = bLocations
        rbcmdLocationsRename.Enabled = bLocations
        rbcmdLocationsDelete.Enabled = bLocations
        cmsLocationsNewLoc.Enabled = bLocations
        cmsLocationsDuplicate.Enabled = bLocations
        cmsLocationsMove.Enabled = bLocations
        cmsLocationsRename.Enabled = bLocations
        cmsLocationsDelete.Enabled = bLocations

        Dim bAdd As Boolean = UserCan(dr, "canaddsamples")
        rbcmdSamplesNew.Enabled = bAdd
        cmsSamplesNew.Enabled = bAdd
        cmsLocationsNewSample.Enabled = bAdd
        rbcmdSamplesEdit.Enabled = UserCan(dr, "caneditsamples")
        cmsSamplesEdit.Enabled = rbcmdSamplesEdit.Enabled
        rbcmdSamplesSplit.Enabled = UserCan(dr, "cansplitsamples")
        cmsSamplesSplit.Enabled = rbcmdSamplesSplit.Enabled

        Dim bRetire As Boolean = UserCan(dr, "canretiresamples")
        rbcmdSamplesRetire.Enabled = bRetire
        rbcmdSamplesDispose.Enabled = bRetire
        cmsSamplesRetire.Enabled = bRetire
        cmsSamplesDispose.Enabled = bRetire
        rbcmdScanningRetire.Enabled = bRetire

        rbcmdSamplesBookOut.Enabled = UserCan(dr, "canbookout")
        cmsSamplesBookOut.Enabled = rbcmdSamplesBookOut.Enabled
        rbcmdScanningOut.Enabled = rbcmdSamplesBookOut.Enabled
        rbcmdSamplesBookIn.Enabled = UserCan(dr, "canbookin")
        cmsSamplesBookIn.Enabled = rbcmdSamplesBookIn.Enabled
        rbcmdScanningIn.Enabled = rbcmdSamplesBookIn.Enabled
        rbcmdSamplesMove.Enabled = UserCan(dr, "canmove")
        cmsSamplesMove.Enabled = rbcmdSamplesMove.Enabled
        rbcmdScanningMove.Enabled = rbcmdSamplesMove.Enabled

        rtabPortable.Visible = UserCan(dr, "canportable")

        ' Compressing works on the Access file only; messages are kept on the servers only.
        rbcmdDBCompress.Visible = (DbType = "ACCESS")
        rbcmdMessages.Visible = (DbType <> "ACCESS")
    End Sub

    Private Function UserCan(ByVal dr As DataRow, ByVal strRight As String) As Boolean
        If dr Is Nothing Then Return False
        If IsDBNull(dr(strRight)) Then Return False
        Return Convert.ToBoolean(dr(strRight))
    End Function

    ''' <summary>
    ''' Counts the current user's unread messages: while there are any, rbcmdMessages shows the
    ''' count and tmrMessageFlash flashes it.
    ''' </summary>
    Private UnreadMessages As Long = 0

    Private Sub CheckForMessages()
        If MessageChecking Then Exit Sub
        MessageChecking = True
        Try
            UnreadMessages = 0
            If CurrentUser <> "" Then
                UnreadMessages = DoParamSql("select id from messages where username=@p0 and messageread=0;", CurrentUser).Rows.Count
            End If
            If UnreadMessages > 0 Then
                MessageFlash = True
                rbcmdMessages.Text = "Messages (" & UnreadMessages & ")"
                tmrMessageFlash.Enabled = True
            Else
                MessageFlash = False
                tmrMessageFlash.Enabled = False
                FlashState = 0
                rbcmdMessages.Text = "Messages"
            End If
        Finally
            MessageChecking = False
        End Try
    End Sub

    Private Sub tmrMessages_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMessages.Tick
        If Working Or MessageChecking Or CurrentUser = "" Then Exit Sub
        CheckForMessages()
    End Sub

    Private Sub tmrMessageFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMessageFlash.Tick
        If Not MessageFlash Then
            tmrMessageFlash.Enabled = False
            FlashState = 0
            Exit Sub
        End If
        FlashState = 1 - FlashState
        If FlashState = 1 Then
            rbcmdMessages.Text = "New messages!"
        Else
            rbcmdMessages.Text = "Messages (" & UnreadMessages & ")"
        End If
    End Sub

End Class
