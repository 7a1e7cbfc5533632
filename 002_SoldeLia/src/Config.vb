Imports System.IO

Public Enum ConfigType
    download_path
    image_path
    backup_folder
End Enum

''' <summary>
''' The program's own settings, kept in its INI file (Folder.ConfigIniFile). IsSkipVersion and
''' CurrentPatchNotes are read from the file on first use and written back by Save; the other
''' values are read and written at once.
''' </summary>
Public NotInheritable Class Config

    Private Const Section As String = "Config"
    Private Shared ReadOnly mLock As New Object()
    Private Shared mLoaded As Boolean
    Private Shared mIsSkipVersion As Boolean
    Private Shared mCurrentPatchNotes As String = ""

    Private Sub New()
    End Sub

    Friend Shared Function GetValue(key As String, defaultValue As String) As String
        Try
            Return quameVik.CoreFoundation.IniClass.GetIniSectionKey(Section, key, quameVik.CoreFoundation.Folder.ConfigIniFile, defaultValue)
        Catch
            Return defaultValue
        End Try
    End Function

    Friend Shared Sub SetValue(key As String, value As String)
        quameVik.CoreFoundation.IniClass.SetIniSectionKey(Section, key, value, quameVik.CoreFoundation.Folder.ConfigIniFile)
    End Sub

    Private Shared Sub EnsureLoaded()
        SyncLock mLock
            If mLoaded Then Return
            mIsSkipVersion = String.Equals(GetValue("IsSkipVersion", "False"), "True", StringComparison.OrdinalIgnoreCase)
            mCurrentPatchNotes = GetValue("CurrentPatchNotes", "").Replace("\n", vbCrLf)
            mLoaded = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' The user chose to skip the version offered by the update window.
    ''' </summary>
    Public Shared Property IsSkipVersion As Boolean
        Get
            EnsureLoaded()
            Return mIsSkipVersion
        End Get
        Set(value As Boolean)
            EnsureLoaded()
            mIsSkipVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The release notes of the update being downloaded.
    ''' </summary>
    Public Shared Property CurrentPatchNotes As String
        Get
            EnsureLoaded()
            Return mCurrentPatchNotes
        End Get
        Set(value As String)
            EnsureLoaded()
            mCurrentPatchNotes = If(value, "")
        End Set
    End Property

    Public Shared Sub Save()
        EnsureLoaded()
        SetValue("IsSkipVersion", mIsSkipVersion.ToString())
        SetValue("CurrentPatchNotes", mCurrentPatchNotes.Replace(vbCrLf, "\n").Replace(vbLf, "\n"))
    End Sub

    ''' <summary>
    ''' The screen's scale factor (1 at 96 DPI), for sizes given in pixels at 96 DPI.
    ''' </summary>
    Public Shared ReadOnly Property F As Single
        Get
            Return quameVik.CoreModule.skGuiHelper.DPIScale
        End Get
    End Property

    Public Shared Function GetDefaultDownloadPath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads")
    End Function

    Public Shared Function GetConfigValue(type As ConfigType, defaultValue As String) As String
        Return GetValue(type.ToString(), defaultValue)
    End Function

    ''' <summary>
    ''' Settings of the phone shown in the settings window.
    ''' </summary>
    Public NotInheritable Class ConfigHandler

        Private Sub New()
        End Sub

        Public Shared Function GetAndroidDeviceNickName(app As IApplication) As String
            Return AirSetting.DeviceName
        End Function

        Public Shared Sub SetAndroidDeviceNickName(app As IApplication, value As String)
            AirSetting.DeviceName = value
        End Sub

        ''' <summary>
        ''' Whether the mouse direction follows the phone's rotation.
        ''' </summary>
        Public Shared Function GetiPhoneRotation(app As IApplication) As Boolean
            Return String.Equals(GetValue("iPhoneRotation", "False"), "True", StringComparison.OrdinalIgnoreCase)
        End Function

        Public Shared Sub SetiPhoneRotation(app As IApplication, value As Boolean)
            SetValue("iPhoneRotation", value.ToString())
        End Sub

    End Class

End Class
