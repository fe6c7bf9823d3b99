''' <summary>
''' Lets a user replace their password after checking that the two new entries match and, when the
''' form was opened with a positive third constructor argument, that the old password matches the
''' stored hash. The constructor stores the user id, connection string and that argument. Load turns
''' the argument into bGetOldPas, which both shows the old-password field and gates the check in the
''' save handler. Save hashes the trimmed new password with SHA256, writes it to the user's row and
''' reports the result by the string the query helper returns. F2 runs the same save path as the
''' button.
''' </summary>
Public Class frmChangePass
    Private iUserId As Integer
    Private iPId As Integer
    Private sConnect As String
    Private msg As New NorvivexIMSClass.clsConvertButton
    Private bug As New NorvivexIMSClass.clsBug
    Private bGetOldPas As Boolean
    Private sResult As String

    'pwszKLID: can be any string value of 16^8
    Public Declare Ansi Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer

    Public Sub New(ByVal iUId As Integer, ByVal ConnectionString As String, ByVal iPId1 As Integer)
        iUserId = iUId
        sConnect = ConnectionString
        iPId = iPId1

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private textCheck As New NorvivexIMSClass.clsIMS_Module
    Private Sub frmChangePas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An iPId of zero or below skips the old-password step completely, and the old-password
        ' box stays hidden.
        If iPId > 0 Then
            bGetOldPas = True
        Else
            bGetOldPas = False
        End If

        Dim v As New NorvivexShowVerion.Version
        Me.Text = Me.Text & " نسخه :" & v.VersionCaption("NorvivexChangePass")
        Dim langID As String = "00000409"
        ' Switches the input keyboard layout before anything is typed; flag 1 asks Windows to
        ' activate it, and the returned handle is discarded.
        LoadKeyboardLayout(langID, 1)
        l1.Visible = bGetOldPas
        txtOld.Visible = bGetOldPas
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Both entries are trimmed before comparing, so "abc " and "abc" count as equal. On a
            ' mismatch both boxes are cleared and the database is never touched.
            If Trim(txtNew1.Text) <> Trim(txtNew2.Text) Then
                msg.ShowMessage(0, ". اطلاعات وارد شده يکسان نمي باشد" & vbCrLf & ". لطفا رمز را دوباره وارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtNew1.Text = ""
                txtNew2.Text = ""
                txtNew1.Focus()
                Exit Sub
            End If
            Dim sPass As String
            sPass = Trim(txtOld.Text)
            Dim GLO As New NorvivexIMSClass.clsGenaral
            Dim hash As New NorvivexPassword.clsHash
            If bGetOldPas = True Then
                ' The stored value read here is what the trimmed old entry is verified against.
                ' When bGetOldPas is false this read is skipped and the old box is ignored.
                sResult = GLO.GeneralQuery_asM(iUserId, sConnect, "select Password M from [User] where Id=" & iUserId)
                If hash.VerifyHash(sPass, "SHA256", sResult) = False Then
                    msg.ShowMessage(0, ".رمز قبلي اشتباه وارد شده است . لطفاً آنرا تغيير دهيد ", "ذخيره", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    txtOld.Focus()
                    Exit Sub
                End If
            End If
            sPass = Trim(txtNew1.Text)
            ' Only the hash of the trimmed text is saved, so later verification must also trim, as
            ' the old-password check above does.
            sPass = hash.ComputeHash(sPass, "SHA256", Nothing)

            ' The row updated is the one for iUserId, the same row the old-password check reads.
            sResult = GLO.ExecuteQuery(iUserId, sConnect, "update [User] set Password='" & sPass & "' where Id=" & iUserId)
            ' Only "Error" and "Z" produce a message; any other returned string ends the save
            ' silently.
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z"
                    msg.ShowMessage(0, ".رمز عبور با موفقيت ويرايش گرديد", "ذخيره", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            End Select
        Catch ex As Exception
            ' Any exception is logged with the form caption plus the handler name, and the user
            ' sees no message.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnSave_Click", "Sender:" & sender.ToString, _
                     ex.Message, 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmChangePas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The save handler never reads e, so the key event arguments can take the place of click
        ' arguments.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
    End Sub

    Private Sub frmChangePas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call textCheck.Check_Text(e)
    End Sub
End Class
