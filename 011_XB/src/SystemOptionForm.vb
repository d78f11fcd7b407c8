Imports csCore

''' <summary>
''' System options: the settings of SystemSetting.cfg that XB.LoadSystemSetting reads
''' ("File Select Option", "Middle Button Action"). OK writes them; the caller then reloads them.
''' </summary>
Public Class SystemOptionForm

    Private c_SystemConfigPath As String
    Private c_SystemThemePath As String
    Private c_LicenseMode As xbLicenseMode

    ''' <summary>
    ''' The form reads c_SystemConfigPath in Form_Load, so the caller has to set this property
    ''' before the form is shown.
    ''' </summary>
    Public WriteOnly Property SystemConfigPath As String
        Set(ByVal value As String)
            c_SystemConfigPath = value
        End Set
    End Property
    Public WriteOnly Property SystemThemePath As String
        Set(ByVal value As String)
            c_SystemThemePath = value
        End Set
    End Property
    Public WriteOnly Property LicenseMode As xbLicenseMode
        Set(ByVal value As xbLicenseMode)
            c_LicenseMode = value
        End Set
    End Property

    ''' <summary>
    ''' Each option key maps to exactly one checked radio. A missing or unrecognised "File Select
    ''' Option" checks option 2, and an unrecognised "Middle Button Action" checks option 1.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '画像の選択方法 ("1" = 単一選択, "2" = 複数選択)
        Select Case CatalogModules.ReadConfig(c_SystemConfigPath, "File Select Option")
            Case "1" : rdoFILESELECT_1.Checked = True
            Case Else : rdoFILESELECT_2.Checked = True
        End Select

        'マウスの中ボタンクリック時の動作
        Select Case CatalogModules.ReadConfig(c_SystemConfigPath, "Middle Button Action")
            Case "minimize" : rdoMIDDLEBUTTON_2.Checked = True
            Case "tasktray" : rdoMIDDLEBUTTON_3.Checked = True
            Case Else : rdoMIDDLEBUTTON_1.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Every key is written on each OK, so an unrecognised stored value is replaced by its default.
    ''' For example, a stored "File Select Option" of "3" is shown as option 2 and saved as "2".
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If rdoFILESELECT_1.Checked = True Then
            CatalogModules.WriteConfig(c_SystemConfigPath, "File Select Option", "1")
        Else
            CatalogModules.WriteConfig(c_SystemConfigPath, "File Select Option", "2")
        End If

        If rdoMIDDLEBUTTON_2.Checked = True Then
            CatalogModules.WriteConfig(c_SystemConfigPath, "Middle Button Action", "minimize")
        ElseIf rdoMIDDLEBUTTON_3.Checked = True Then
            CatalogModules.WriteConfig(c_SystemConfigPath, "Middle Button Action", "tasktray")
        Else
            CatalogModules.WriteConfig(c_SystemConfigPath, "Middle Button Action", "none")
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written on cancel, so the config file keeps the values it had when the form
    ''' opened.
    ''' </summary>
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
