''' <summary>
''' Keeps the client's settings in memory between Load, which reads them from My.Settings and the
''' language module ml, and UpdateAll, which writes them back and saves. Every setter except Licence
''' and Changed raises the Changed flag only when it alters the stored value. Load assigns the
''' fields directly, so a freshly loaded object reports no change. The flag is cleared only by
''' writing Changed; UpdateAll leaves it as it is. The database type is held once in _eDBType and is
''' exposed through DBType, the indexed IsDBType and its two per-type wrappers.
''' </summary>
Public Class clsEinstellungenCLient
    Private _bChanged As Boolean = False
    Private _bdbautoconnect As Boolean = False
    Private _bDoubleClickSelectsMainkey As Boolean
    Private _bFillKontoWithThreads As Boolean
    ''' <summary>
    ''' Stays SQLite until Load replaces it with the result of GetDBType.
    ''' </summary>
    Private _eDBType As clsDatenbank.DBTypes = clsDatenbank.DBTypes.SQLite
    ''' <summary>
    ''' Load replaces this list wholesale with the languages read from ml's language file.
    ''' </summary>
    Public colLanguages As New List(Of String)
    Private _sLanguage As String

    Private _sStandardTBeleg As String = ""
    ''' <summary>
    ''' This field and _sGSexe start as Nothing. VB string comparison treats Nothing like an empty
    ''' string, so setting "" on them does not raise Changed.
    ''' </summary>
    Private _sStandardQRCodeBeleg As String
    Private _sReportPath As String = ""
    Private _sGSexe As String
    Private _oLicence As New clsLicence

    ' A setter marks the settings changed only for a new value, as Language does: Mono's bindings
    ' write the shown values back at load and on validation.
    Public Property DoubleClickSelectsMainkey() As Boolean
        Get
            Return _bDoubleClickSelectsMainkey
        End Get
        Set(ByVal value As Boolean)
            If _bDoubleClickSelectsMainkey <> value Then _bChanged = True
            _bDoubleClickSelectsMainkey = value
        End Set
    End Property

    'Fügt sich in jede Property DBTYPE/DBTYPExxx ein 
    Default Property IsDBType(ByVal DBType As clsDatenbank.DBTypes) As Boolean
        Get
            If _eDBType = DBType Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                If _eDBType <> DBType Then _bChanged = True
                _eDBType = DBType
            End If
        End Set
    End Property

    Public Property IsDBTypeSQLite() As Boolean
        Get
            Return IsDBType(clsDatenbank.DBTypes.SQLite)
        End Get
        Set(ByVal value As Boolean)
            IsDBType(clsDatenbank.DBTypes.SQLite) = value
        End Set

    End Property

    Public Property IsDBTypePostgreSQL() As Boolean
        Get
            Return IsDBType(clsDatenbank.DBTypes.PostgreSQL)
        End Get
        Set(ByVal value As Boolean)
            IsDBType(clsDatenbank.DBTypes.PostgreSQL) = value
        End Set
    End Property

    Public Property DBType() As clsDatenbank.DBTypes
        Get
            Return _eDBType
        End Get
        Set(ByVal value As clsDatenbank.DBTypes)
            If _eDBType <> value Then _bChanged = True
            ' The enum passes through an Integer conversion and is stored back unchanged.
            _eDBType = CInt(value)
        End Set
    End Property

    Public Property Licence() As clsLicence
        Get
            Return _oLicence
        End Get
        Set(ByVal value As clsLicence)
            ' Replacing the licence object does not raise Changed.
            _oLicence = value
        End Set
    End Property

    Public Property analyspath() As String
        Get
            Return _sReportPath
        End Get
        Set(ByVal value As String)
            If _sReportPath <> value Then _bChanged = True
            _sReportPath = value
        End Set
    End Property

    Public Property standardTBeleg() As String
        Get
            Return _sStandardTBeleg
        End Get
        Set(ByVal value As String)
            If _sStandardTBeleg <> value Then _bChanged = True
            _sStandardTBeleg = value
        End Set
    End Property

    Public Property standardQRCodeBeleg() As String
        Get
            Return _sStandardQRCodeBeleg
        End Get
        Set(ByVal Value As String)
            If _sStandardQRCodeBeleg <> Value Then _bChanged = True
            _sStandardQRCodeBeleg = Value
        End Set
    End Property

    Public Property GSexe() As String
        Get
            Return _sGSexe
        End Get
        Set(ByVal Value As String)
            If _sGSexe <> Value Then _bChanged = True
            _sGSexe = Value
        End Set
    End Property

    Public Property Language() As String
        Get
            Return _sLanguage
        End Get
        Set(ByVal value As String)
            If _sLanguage <> value Then
                _sLanguage = value
                _bChanged = True
            End If
        End Set
    End Property

    Public Property DBautoconnect() As Boolean
        Get
            Return _bdbautoconnect
        End Get
        Set(ByVal value As Boolean)
            If _bdbautoconnect <> value Then _bChanged = True
            _bdbautoconnect = value
        End Set
    End Property

    Public Property Changed() As Boolean
        Get
            Return _bChanged
        End Get
        Set(ByVal Value As Boolean)
            _bChanged = Value
        End Set
    End Property

    Public Property FillKontoWithThreads() As Boolean
        Get
            Return _bFillKontoWithThreads
        End Get
        Set(ByVal value As Boolean)
            If _bFillKontoWithThreads <> value Then _bChanged = True
            _bFillKontoWithThreads = value
        End Set
    End Property

    Public Sub UpdateAll()
        ' The licence is saved as its CodedString, and the language goes to the language file and
        ' ml.gLang rather than My.Settings. Nothing is persisted until Save at the end, and
        ' Changed is not reset.
        My.Settings.DBAutoconnect = _bdbautoconnect
        My.Settings.DBType = _eDBType
        My.Settings.DoubleClickSelectsMainkey = _bDoubleClickSelectsMainkey
        My.Settings.FillKontoWithThread = _bFillKontoWithThreads
        My.Settings.Licence = _oLicence.CodedString
        ml.SetLanguageinLangFile(_sLanguage)
        ml.gLang = _sLanguage
        My.Settings.standardtbeleg = _sStandardTBeleg
        My.Settings.analyspath = _sReportPath
        My.Settings.GSexe = _sGSexe
        My.Settings.qrcodebeleg = _sStandardQRCodeBeleg
        My.Settings.Save()
    End Sub

    Public Sub Load()
        _bdbautoconnect = My.Settings.DBAutoconnect
        _eDBType = GetDBType()
        _bDoubleClickSelectsMainkey = My.Settings.DoubleClickSelectsMainkey
        _bFillKontoWithThreads = My.Settings.FillKontoWithThread
        ' The existing licence instance loads itself and stays in _oLicence.
        _oLicence.load()
        colLanguages = ml.getLangs(ml.gLangFile)
        ' The language comes from ml.gLang, which is the value UpdateAll sets, not from
        ' My.Settings.
        _sLanguage = ml.gLang
        _sStandardTBeleg = My.Settings.standardtbeleg
        _sReportPath = My.Settings.analyspath
        _sGSexe = My.Settings.GSexe
        _sStandardQRCodeBeleg = My.Settings.qrcodebeleg

        If IsNothing(Database) Then

        End If
    End Sub

    Public Sub New()

    End Sub
End Class
