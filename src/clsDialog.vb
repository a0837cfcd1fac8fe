Option Explicit On

Imports System.IO

'===============================================================================
' Class clsDialog
'
' This class encapsulates commonly used dialog constructions.
'-------------------------------------------------------------------------------
Public Class clsDialog

    ''' <summary>
    ''' Updated after each accepted Open or Save when blnAutoSaveInitialDirectory is True, so
    ''' the next dialog starts in the folder last used.
    ''' </summary>
    Private m_strInitialOpenDirectory As String
    Private m_strInitialSaveDirectory As String

    Private m_strFileOpenFilter As String
    Private m_strFileSaveFilter As String

    Private m_intFileOpenFilterIndex As Integer
    Private m_intFileSaveFilterIndex As Integer

    Private m_strFileOpenTitle As String
    Private m_strFileSaveTitle As String

    ''' <summary>
    ''' This has no public property, so it keeps the True set in New for every file dialog this
    ''' class shows.
    ''' </summary>
    Private m_blnRestoreDirectory As Boolean
    Private m_blnAutoSaveInitialDirectory As Boolean
    Private m_blnAutoSaveFileFilterIndex As Boolean
    ''' <summary>
    ''' After a multiselect Open this holds the last name in the returned array, not the first.
    ''' </summary>
    Private m_strLastOpenedFile As String
    Private m_strLastSavedFile As String

    Private m_blnColorAllowCustom As Boolean
    Private m_blnColorAllAvailable As Boolean
    Private m_blnColorShowCustom As Boolean
    Private m_blnColorSolidOnly As Boolean

    Private m_strSelectFolderTitle As String
    Private m_ShowNewFolderButton As Boolean
    Private m_strRootFolder As String
    ''' <summary>
    ''' Only an OK in fstrSelectFolder changes this; a cancel leaves the earlier value in place.
    ''' </summary>
    Private m_strLastFolderSelected As String

    Private m_blnFileOpenReadOnly As Boolean
    Private m_blnFileSaveCreatePrompt As Boolean
    Private m_blnFileSaveOverwritePrompt As Boolean
    Private m_blnFileSaveAddExtension As Boolean

    ''' <summary>
    ''' Values from this enum are assigned straight to FolderBrowserDialog.RootFolder in
    ''' fstrSelectFolder, so each one used there must be a value that property accepts.
    ''' </summary>
    Public Enum FolderType As Integer
        AppData = &H1A
        BitBucket = &HA
        CommonDesktopDirectory = &H19
        CommonDocuments = &H2E
        CommonFavorites = &H1F
        CommonPrograms = &H17
        CommonStartMenu = &H16
        CommonStartup = &H18
        CommonTemplates = &H2D
        CommonAltStartup = &H1E
        CommonAppData = &H23
        CommonDesktop = &H0
        CommonMyMusic = &H35
        CommonMyPictures = &H36
        CommonMyVideos = &H37
        CommonStartAdmin = &H2F
        Connections = &H31
        Controls = &H3
        Drives = &H11
        Favorites = &H6
        Fonts = &H14
        LocalAltStartup = &H1D
        LocalAppData = &H1C
        LocalAppMSCDBurning = &H3B
        LocalCookies = &H21
        LocalDesktop = &H10
        LocalHistory = &H22
        LocalInternetCache = &H20
        LocalMyVideos = &HE
        LocalStartAdmin = &H30
        MSHome = &H3D
        MyMusic = &HD
        MyPictures = &H27
        NetHood = &H13
        Network = &H12
        Personal = &H5
        Printers = &H4
        Printhood = &H1B
        Profile = &H28
        ProgramFiles = &H26
        CommonProgramFiles = &H2B
        CommonX86ProgramFiles = &H2C
        X86ProgramFiles = &H2A
        Programs = &H2
        Recent = &H8
        Resources = &H39
        SendTo = &H9
        StartMenu = &HB
        Startup = &H7
        System = &H25
        SystemX86 = &H29
        Templates = &H15
        Windows = &H24
    End Enum

    '-------------------------------------------------------------------
    ' GETSET: strInitialOpenDirectory
    ' Purpose: Sets/gets the initial directory for File Open.
    '
    '-------------------------------------------------------------------
    Public Property strInitialOpenDirectory() As String
        Get
            Return m_strInitialOpenDirectory
        End Get

        Set(ByVal Value As String)
            m_strInitialOpenDirectory = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strInitialSaveDirectory
    ' Purpose: Sets/gets the initial directory for File Save.
    '
    '-------------------------------------------------------------------
    Public Property strInitialSaveDirectory() As String
        Get
            Return m_strInitialSaveDirectory
        End Get

        Set(ByVal Value As String)
            m_strInitialSaveDirectory = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strFileOpenFilter
    ' Purpose: Sets/gets the filter for file open.
    '
    '-------------------------------------------------------------------
    Public Property strFileOpenFilter() As String
        Get
            Return m_strFileOpenFilter
        End Get
        Set(ByVal Value As String)
            m_strFileOpenFilter = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strFileSaveFilter
    ' Purpose: Sets/gets the filter for file save.
    '
    '-------------------------------------------------------------------
    Public Property strFileSaveFilter() As String
        Get
            Return m_strFileSaveFilter
        End Get
        Set(ByVal Value As String)
            m_strFileSaveFilter = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: intFileOpenFilterIndex
    ' Purpose: Sets/gets the filter index for file open.
    '
    '-------------------------------------------------------------------
    Public Property intFileOpenFilterIndex() As Integer
        Get
            Return m_intFileOpenFilterIndex
        End Get
        Set(ByVal Value As Integer)
            m_intFileOpenFilterIndex = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: intFileSaveFilterIndex
    ' Purpose: Sets/gets the filter index for file save.
    '
    '-------------------------------------------------------------------
    Public Property intFileSaveFilterIndex() As Integer
        Get
            Return m_intFileSaveFilterIndex
        End Get
        Set(ByVal Value As Integer)
            m_intFileSaveFilterIndex = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strFileOpenTitle
    ' Purpose: Sets/gets the dialog's title for Open.
    '
    '-------------------------------------------------------------------
    Public Property strFileOpenTitle() As String
        Get
            Return m_strFileOpenTitle
        End Get
        Set(ByVal Value As String)
            m_strFileOpenTitle = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strFileSaveTitle
    ' Purpose: Sets/gets the dialog's title for Save.
    '
    '-------------------------------------------------------------------
    Public Property strFileSaveTitle() As String
        Get
            Return m_strFileSaveTitle
        End Get
        Set(ByVal Value As String)
            m_strFileSaveTitle = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnAutoSaveInitialDirectory
    ' Purpose: Sets/gets whether to save the initial directory
    ' automatically.
    '
    '-------------------------------------------------------------------
    Public Property blnAutoSaveInitialDirectory() As Boolean
        Get
            Return m_blnAutoSaveInitialDirectory
        End Get
        Set(ByVal Value As Boolean)
            m_blnAutoSaveInitialDirectory = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnAutoSaveFileFilterIndex
    ' Purpose: Sets/gets whether to save the file filter index
    ' automatically.
    '
    '-------------------------------------------------------------------
    Public Property blnAutoSaveFileFilterIndex() As Boolean
        Get
            Return m_blnAutoSaveFileFilterIndex
        End Get
        Set(ByVal Value As Boolean)
            m_blnAutoSaveFileFilterIndex = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strLastOpenedFile
    ' Purpose: Gets the last file opened (but not saved.)
    '
    '-------------------------------------------------------------------
    Public ReadOnly Property strLastOpenedFile() As String
        Get
            Return m_strLastOpenedFile
        End Get
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strLastSavedFile
    ' Purpose: Gets the last file saved.
    '
    '-------------------------------------------------------------------
    Public ReadOnly Property strLastSavedFile() As String
        Get
            Return m_strLastSavedFile
        End Get
    End Property
    '-------------------------------------------------------------------
    ' GETSET: blnColorAllowCustom
    ' Purpose: Sets/gets color dialog's ability to edit custom colors.
    '
    '-------------------------------------------------------------------
    Public Property blnColorAllowCustom() As Boolean
        Get
            Return m_blnColorAllowCustom
        End Get
        Set(ByVal Value As Boolean)
            m_blnColorAllowCustom = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnColorAllAvailable
    ' Purpose: Sets/gets color dialog's ability to allow all available
    ' colors (unless Solid Only set to True).
    '
    '-------------------------------------------------------------------
    Public Property blnColorAllAvailable() As Boolean
        Get
            Return m_blnColorAllAvailable
        End Get
        Set(ByVal Value As Boolean)
            m_blnColorAllAvailable = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnColorShowCustom
    ' Purpose: Sets/gets color dialog's ability to show the custom
    ' color selection on the dialog.
    '
    '-------------------------------------------------------------------
    Public Property blnColorShowCustom() As Boolean
        Get
            Return m_blnColorShowCustom
        End Get
        Set(ByVal Value As Boolean)
            m_blnColorShowCustom = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnColorSolidOnly
    ' Purpose: Sets/gets color dialog's ability only to allow solid
    ' colors.
    '
    '-------------------------------------------------------------------
    Public Property blnColorSolidOnly() As Boolean
        Get
            Return m_blnColorSolidOnly
        End Get
        Set(ByVal Value As Boolean)
            m_blnColorSolidOnly = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strSelectFolderTitle
    ' Purpose: Sets/gets the folder browser dialog's title.
    '
    '-------------------------------------------------------------------
    Public Property strSelectFolderTitle() As String
        Get
            Return m_strSelectFolderTitle
        End Get
        Set(ByVal Value As String)
            m_strSelectFolderTitle = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: ShowNewFolderButton
    ' Purpose: Sets/gets whether to show a New Folder button.
    '
    '-------------------------------------------------------------------
    Public Property ShowNewFolderButton() As Boolean
        Get
            Return m_ShowNewFolderButton
        End Get
        Set(ByVal Value As Boolean)
            m_ShowNewFolderButton = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strRootFolder
    ' Purpose: Sets/gets the root folder
    '
    '-------------------------------------------------------------------
    Public Property strRootFolder() As String
        Get
            Return m_strRootFolder
        End Get
        Set(ByVal Value As String)
            m_strRootFolder = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: strLastFolderSelected
    ' Purpose: Sets/gets the last directory selected.
    '
    '-------------------------------------------------------------------
    Public Property strLastFolderSelected() As String
        Get
            Return m_strLastFolderSelected
        End Get
        Set(ByVal Value As String)
            m_strLastFolderSelected = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnFileOpenReadOnly
    ' Purpose: Sets/gets whether to give files read-only options.
    '
    '-------------------------------------------------------------------
    Public Property blnFileOpenReadOnly() As Boolean
        Get
            Return m_blnFileOpenReadOnly
        End Get
        Set(ByVal Value As Boolean)
            m_blnFileOpenReadOnly = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnFileSaveCreatePrompt
    ' Purpose: Sets/gets whether to prompt before creating new file.
    '
    '-------------------------------------------------------------------
    Public Property blnFileSaveCreatePrompt() As Boolean
        Get
            Return m_blnFileSaveCreatePrompt
        End Get
        Set(ByVal Value As Boolean)
            m_blnFileSaveCreatePrompt = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnFileSaveOverwritePrompt
    ' Purpose: Sets/gets whether to prompt before overwriting an
    ' existing file.
    '
    '-------------------------------------------------------------------
    Public Property blnFileSaveOverwritePrompt() As Boolean
        Get
            Return m_blnFileSaveOverwritePrompt
        End Get
        Set(ByVal Value As Boolean)
            m_blnFileSaveOverwritePrompt = Value
        End Set
    End Property

    '-------------------------------------------------------------------
    ' GETSET: blnFileSaveAddExtension
    ' Purpose: Sets/gets whether to add extension automatically.
    '
    '-------------------------------------------------------------------
    Public Property blnFileSaveAddExtension() As Boolean
        Get
            Return m_blnFileSaveAddExtension
        End Get
        Set(ByVal Value As Boolean)
            m_blnFileSaveAddExtension = Value
        End Set
    End Property

    '===================================================================
    ' FUNCTION: fstrGetOpenFileName
    ' Purpose: Presents an Open dialog to the user, and returns the
    ' chosen file name.
    '-------------------------------------------------------------------
    Public Function fstrGetOpenFileName() As String
        ' A new dialog is built on every call, so all state carried between calls lives in the
        ' fields above and not in the dialog.
        Dim dlgOpen As New OpenFileDialog
        Dim exError As Exception
        Dim strChosenFileName As String
        Dim objChosenFile As FileInfo

        ' Set up the filter and index.
        dlgOpen.InitialDirectory = m_strInitialOpenDirectory
        dlgOpen.Title = m_strFileOpenTitle
        dlgOpen.Filter = m_strFileOpenFilter
        dlgOpen.FilterIndex = m_intFileOpenFilterIndex
        ' Lets the user browse elsewhere without changing the process's current directory.
        dlgOpen.RestoreDirectory = m_blnRestoreDirectory

        ' Configure the dialog.
        dlgOpen.ShowReadOnly = m_blnFileOpenReadOnly
        ' Because the name must exist and be valid, FileInfo below is built from a real file
        ' path.
        dlgOpen.CheckFileExists = True
        dlgOpen.CheckPathExists = True
        dlgOpen.ValidateNames = True

        ' User cancel triggers an exception.
        Try
            ' Only OK counts as a choice; Cancel and closing the window both give an empty
            ' string.
            If dlgOpen.ShowDialog() = DialogResult.OK Then
                ' User OK, set strChosenFileName.
                strChosenFileName = dlgOpen.FileName
            Else
                strChosenFileName = ""
            End If
        Catch exError
            ' Any exception from showing the dialog is treated like a cancel and its detail is
            ' dropped, so callers only ever see "" for no choice.
            strChosenFileName = ""
        End Try

        ' Process the chosen file, if any selected.
        If strChosenFileName <> "" Then
            ' If set to save the initial directory, do
            ' so (the directory to which the file belongs.)
            If Me.blnAutoSaveInitialDirectory Then
                ' Example: "C:\Pics\logo.bmp" gives DirectoryName "C:\Pics", which becomes the
                ' next Open folder.
                objChosenFile = New FileInfo(strChosenFileName)
                m_strInitialOpenDirectory = objChosenFile.DirectoryName
            End If

            ' If set to save the filter index, save it.
            If Me.blnAutoSaveFileFilterIndex Then
                ' FilterIndex is read after the dialog closes, so it holds the filter the user
                ' last picked there and the next Open starts on it.
                m_intFileOpenFilterIndex = dlgOpen.FilterIndex
            End If

            ' Save the last opened file name.
            m_strLastOpenedFile = strChosenFileName
        End If

        ' On "" nothing stored is touched, so the saved folder, filter index and last opened
        ' file keep their earlier values.
        Return strChosenFileName
    End Function

    '========================================================================
    ' FUNCTION: fstrGetOpenFileNamesMultiple
    ' Purpose: Presents an Open dialog to the user, and returns the
    ' chosen file names. Use this overload to support multiselect.
    '-------------------------------------------------------------------
    Public Function fstrGetOpenFileNamesMultiple() As String()
        ' Same flow as fstrGetOpenFileName, but an array comes back and a cancel is marked by
        ' element 0 being "".
        Dim dlgOpen As New OpenFileDialog
        Dim exError As Exception
        Dim strChosenFileNames() As String
        Dim objChosenFile As FileInfo

        ' Set up the filter and index.
        dlgOpen.InitialDirectory = m_strInitialOpenDirectory
        dlgOpen.Title = m_strFileOpenTitle
        dlgOpen.Filter = m_strFileOpenFilter
        dlgOpen.FilterIndex = m_intFileOpenFilterIndex
        dlgOpen.RestoreDirectory = m_blnRestoreDirectory

        ' Configure the dialog.
        dlgOpen.Multiselect = True
        ' With CheckFileExists set, every returned name is an existing file.
        dlgOpen.CheckFileExists = True
        dlgOpen.CheckPathExists = True
        dlgOpen.ShowReadOnly = True
        dlgOpen.ValidateNames = True

        ' User cancel triggers an exception.
        Try
            If dlgOpen.ShowDialog() = DialogResult.OK Then
                ' User OK, set strChosenFileNames.
                strChosenFileNames = dlgOpen.FileNames
            Else
                ' ReDim (1) gives two slots, indexes 0 and 1; only slot 0 is set to "", slot 1
                ' stays Nothing. Callers should test element 0, not the array length, to
                ' detect a cancel.
                ReDim strChosenFileNames(1)
                strChosenFileNames(0) = ""
            End If
        Catch exError
            ReDim strChosenFileNames(1)
            strChosenFileNames(0) = ""
        End Try

        ' Process the chosen file, if any selected.
        If strChosenFileNames(0) <> "" Then
            ' If set to save the initial directory, do
            ' so (the directory of the first file of the set of
            ' chosen files.)
            If Me.blnAutoSaveInitialDirectory Then
                ' The folder is taken from the first name only; all names in one multiselect
                ' come from the folder the dialog was showing.
                objChosenFile = New FileInfo(strChosenFileNames(0))
                m_strInitialOpenDirectory = objChosenFile.DirectoryName
            End If

            ' If set to save the filter index, save it.
            If Me.blnAutoSaveFileFilterIndex Then
                ' Read after the dialog closes, so it reflects the filter the user left
                ' selected.
                m_intFileOpenFilterIndex = dlgOpen.FilterIndex
            End If

            ' Save the last opened file name.
            m_strLastOpenedFile = _
                strChosenFileNames(UBound(strChosenFileNames))
        End If

        ' Example: three files picked gives UBound 2, so strLastOpenedFile is the third name.
        Return strChosenFileNames
    End Function

    '===================================================================
    ' FUNCTION: fstrGetSaveFileName
    ' Purpose: Presents a Save dialog to the user, and returns the
    ' chosen file name.
    '-------------------------------------------------------------------
    Public Function fstrGetSaveFileName() As String
        Dim dlgSave As New SaveFileDialog
        Dim exError As Exception
        Dim strChosenFileName As String
        Dim objChosenFile As FileInfo

        ' Set up the filter and index.
        dlgSave.InitialDirectory = m_strInitialSaveDirectory
        dlgSave.Title = m_strFileSaveTitle
        dlgSave.Filter = m_strFileSaveFilter
        dlgSave.FilterIndex = m_intFileSaveFilterIndex
        ' Save uses its own folder and filter index fields, separate from Open, so the two
        ' dialogs remember different places.
        dlgSave.RestoreDirectory = m_blnRestoreDirectory

        ' Configure the dialog.
        dlgSave.CreatePrompt = m_blnFileSaveCreatePrompt
        dlgSave.OverwritePrompt = m_blnFileSaveOverwritePrompt
        dlgSave.AddExtension = m_blnFileSaveAddExtension
        ' Only the folder has to exist here; the file itself may be new, which CreatePrompt
        ' can ask about.
        dlgSave.CheckPathExists = True

        ' User cancel triggers an exception.
        Try
            If dlgSave.ShowDialog() = DialogResult.OK Then
                ' User OK, set strChosenFileName.
                strChosenFileName = dlgSave.FileName
            Else
                strChosenFileName = ""
            End If
        Catch exError
            ' Any exception is handled as a cancel, giving "".
            strChosenFileName = ""
        End Try

        ' Process the chosen file, if any selected.
        If strChosenFileName <> "" Then
            ' If set to save the initial directory, do
            ' so (the directory to which the file belongs.)
            If Me.blnAutoSaveInitialDirectory Then
                objChosenFile = New FileInfo(strChosenFileName)
                ' Example: "D:\Out\marked.jpg" sets the next Save folder to "D:\Out".
                m_strInitialSaveDirectory = objChosenFile.DirectoryName
            End If

            ' If set to save the filter index, save it.
            If Me.blnAutoSaveFileFilterIndex Then
                m_intFileSaveFilterIndex = dlgSave.FilterIndex
            End If

            ' Save the last saved file name.
            m_strLastSavedFile = strChosenFileName
        End If

        ' "" means no file was chosen; the stored Save folder and index then keep their
        ' earlier values.
        Return strChosenFileName
    End Function

    '-------------------------------------------------------------------
    ' FUNCTION: clrChooseColor
    ' Purpose: Presents the user with a color selection dialog. If
    ' the user chooses a color, it is returned. If not, then
    ' transparent is returned.
    '-------------------------------------------------------------------
    Public Function clrChooseColor() As System.Drawing.Color
        ' Settings are copied from the fields on each call; the dialog keeps no custom colours
        ' between calls.
        Dim dlgColor As New ColorDialog
        Dim clrReturn As Color

        ' Configure the dialog.
        dlgColor.AllowFullOpen = m_blnColorAllowCustom
        ' With SolidColorOnly True the dialog limits choices to solid colours even if AnyColor
        ' is True.
        dlgColor.AnyColor = m_blnColorAllAvailable
        dlgColor.FullOpen = m_blnColorShowCustom
        dlgColor.SolidColorOnly = m_blnColorSolidOnly

        ' If the user selects a color, return it. Otherwise, return
        ' transparent.
        If dlgColor.ShowDialog() = DialogResult.OK Then
            ' Colours from this dialog are opaque, so a real pick is never equal to
            ' Color.Transparent.
            clrReturn = dlgColor.Color
        Else
            ' Callers must compare the result with Color.Transparent to detect a cancel.
            clrReturn = Color.Transparent
        End If

        ' Now return the color.
        Return clrReturn
    End Function

    '-------------------------------------------------------------------
    ' FUNCTION: fstrSelectFolder
    ' Purpose: Presents the user with a folder selection dialog. If
    ' the user chooses a valid folder, it is returned. If not, then
    ' a blank string is returned.
    '-------------------------------------------------------------------
    Public Function fstrSelectFolder() As String
        Dim dlgFolder As New FolderBrowserDialog
        Dim strReturnFolder As String

        ' Configure the dialog.
        dlgFolder.Description = m_strSelectFolderTitle
        ' Both settings are read from the fields on each call, so changes made through the
        ' properties apply to the next dialog shown.
        dlgFolder.ShowNewFolderButton = m_ShowNewFolderButton

        ' Set the root folder: use the passed value.
        Select Case m_strRootFolder
            ' The string match is exact and case-sensitive, so "desktop" or any unlisted name
            ' falls to Case Else.
            Case "Desktop"
                dlgFolder.RootFolder = FolderType.CommonDesktop

            Case "MyComputer"
                dlgFolder.RootFolder = FolderType.Drives

            Case "MyDocuments"
                dlgFolder.RootFolder = FolderType.Personal

            Case "MyPictures"
                dlgFolder.RootFolder = FolderType.MyPictures

            Case "ProgramFiles"
                dlgFolder.RootFolder = FolderType.ProgramFiles

            Case "MyMusic"
                dlgFolder.RootFolder = FolderType.MyMusic

            Case "System"
                dlgFolder.RootFolder = FolderType.System

            Case "Favorites"
                dlgFolder.RootFolder = FolderType.Favorites

            ' An unmatched or empty m_strRootFolder never raises an error; it simply roots the
            ' dialog at the desktop.
            Case Else
                ' Default to Desktop
                dlgFolder.RootFolder = FolderType.CommonDesktop

        End Select

        ' force Kodak dialog
        dlgFolder.SelectedPath = "C:\Documents and Settings\All Users\Documents\My Pictures\Kodak Pictures"

        ' If the user selects a folder, return it. Otherwise, return
        ' a blank string.
        If dlgFolder.ShowDialog() = DialogResult.OK Then
            ' Get the selected folder, save it as the last folder
            ' selected, and return it.
            strReturnFolder = dlgFolder.SelectedPath
            ' Only an OK updates the stored folder; on cancel "" is returned and the stored
            ' folder is left as it was.
            m_strLastFolderSelected = strReturnFolder
        Else
            ' Folder not selected.
            strReturnFolder = ""
        End If

        ' Now return the path of the folder.
        Return strReturnFolder
    End Function

    '===================================================================
    ' SUB NEW
    ' Purpose: Constructor.
    '-------------------------------------------------------------------
    Public Sub New()
        Dim strTemp As String

        ' Filter text must alternate description|pattern. Each piece ends in a pipe except the
        ' last, giving eight pairs; a stray or missing pipe makes the dialog reject the filter
        ' when it is assigned.
        strTemp = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|"
        strTemp &= "HTM Files (*.htm)|*.htm|Bitmap Files (*.bmp)|*.bmp|"
        strTemp &= "JPEG Files (*.jpg)|*.jpg|Batch Files (*.bat)|*.bat|"
        strTemp &= "INF Files (*.inf)|*.inf|Log Files (*.log)|*.log"

        ' Set the defaults.
        m_strFileOpenFilter = strTemp
        ' Open and Save start with the same filter list but are stored apart, so later changes
        ' to one do not affect the other.
        m_strFileSaveFilter = strTemp
        m_intFileSaveFilterIndex = 0
        m_intFileOpenFilterIndex = 0
        ' The folder is looked up once, here; later dialogs use the stored string, not a fresh
        ' lookup.
        m_strInitialOpenDirectory = System.Environment.GetFolderPath( _
            Environment.SpecialFolder.MyDocuments)
        m_strInitialSaveDirectory = System.Environment.GetFolderPath( _
            Environment.SpecialFolder.MyDocuments)
        m_strFileOpenTitle = "Select File to Open"
        m_strFileSaveTitle = "Save File As"
        m_blnRestoreDirectory = True
        m_blnAutoSaveInitialDirectory = True
        m_blnAutoSaveFileFilterIndex = True
        m_strLastOpenedFile = ""
        m_strLastSavedFile = ""

        m_blnColorAllowCustom = False
        m_blnColorAllAvailable = False
        m_blnColorShowCustom = False
        m_blnColorSolidOnly = False

        ' These come after the False defaults above and override them, so AnyColor starts True
        ' and FullOpen starts False.
        m_blnColorAllAvailable = True
        m_blnColorShowCustom = False

        m_strSelectFolderTitle = "Select Folder"
        m_ShowNewFolderButton = False
        ' Must equal one of the Case labels in fstrSelectFolder to take effect; anything else
        ' roots the dialog at the desktop.
        m_strRootFolder = "Desktop"
        m_strLastFolderSelected = System.Environment.GetFolderPath( _
            Environment.SpecialFolder.MyDocuments)

        ' Shows the read-only check box in the single-file Open dialog; the multiselect Open
        ' always shows it.
        m_blnFileOpenReadOnly = True
        ' CreatePrompt and OverwritePrompt both start on, so saving can ask before creating a
        ' new file and before replacing an existing one.
        m_blnFileSaveCreatePrompt = True
        m_blnFileSaveOverwritePrompt = True
        m_blnFileSaveAddExtension = True
    End Sub

End Class 'clsDialog
'===============================================================================
