''' <summary>
''' Keeps the database-wide settings in memory between a Load from the system entries and an
''' UpdateAll that writes them back, with every property setter and several event handlers raising
''' one shared dirty flag exposed as Changed. Load reads each value through Database.SystemGetString
''' or SystemGetInt, falling back to defaults for empty or unknown entries, and builds the
''' transaction-field lists and both group lists. UpdateAll first saves users, then passes one SQL
''' string through every Database.SystemSet call and executes it once between Database.Transaction
''' calls. Load has to run before UpdateAll, because LTGruppen and TPGruppen are only created there
''' and UpdateAll calls WriteToDB on them. clsTransactionInfo wraps one enum member with a display
''' name and a checked state, and clsGruppeWithGroups reads and writes the group rows of one type.
''' </summary>
Public Class clsEinstellungenDB

    ''' <summary>
    ''' Set by every setter, by GruppeHasChanged and by SetupIsChanged; only the Changed setter
    ''' clears it, so callers reset it themselves after saving.
    ''' </summary>
    Private bChanged As Boolean
    ''' <summary>
    ''' Holds one entry per AutonumFields member, added in enum order from value 0, so an
    ''' AutonumFields value doubles as its index; Load relies on that to pick cAutonumField out of
    ''' this list.
    ''' </summary>
    Public colAutonumfields As New List(Of clsTransactionInfo)
    Public colBenutzer As New List(Of clsBenutzer)
    ''' <summary>
    ''' Each user here gets Kill called by DeleteAllKilledBenutzer during UpdateAll; created empty
    ''' in New.
    ''' </summary>
    Public colKilledBenutzer As List(Of clsBenutzer)
    ''' <summary>
    ''' Filled by Load with one entry per TransactionInfoFields member; the checked ones are saved
    ''' as the DoubleCheckFields entry.
    ''' </summary>
    Public colTransactionInfosForDoublecheck As New List(Of clsTransactionInfo)
    ''' <summary>
    ''' Filled by Load with one entry per TransactionDiscreteInfoFields member; the checked ones are
    ''' saved as the DiscreteTransactionFields entry.
    ''' </summary>
    Public colTransactionInfosForChainTransaction As New List(Of clsTransactionInfo)


    Private bBenutzersteuerung As Boolean
    Private sAdminKennwort As String

    ''' <summary>
    ''' Arrays declared with upper bound 3 hold indices 0 to 3; every loop here uses 1 to 3, so
    ''' index 0 stays unused, userfield number n maps to index n, and the indexed properties throw
    ''' for numbers outside 0 to 3.
    ''' </summary>
    Private suserfield_name(3) As String
    Private buserfield_active(3) As Boolean
    Private eUserfield_FillType(3) As UserfieldFillTypes
    Private bUserfield_FillFromSelection(3) As Boolean
    Private eUserfield_AutofillType(3) As UserfieldAutoFillTypes
    Private bBuchungOhneZeit As Boolean
    Private bBuchungAllowMultiLT As Boolean
    Private bSaldoCalc As Boolean
    Private iDBcheckIntervall As Integer
    Private iAutonumNextNum As Integer
    ''' <summary>
    ''' Stays False after New and is set only by UnlockAutonumberNextNum, so UpdateAll leaves the
    ''' stored counter untouched unless that was called.
    ''' </summary>
    Private bAutonumNextNumUnlocked As Boolean
    Private sAutonumMask As String
    Private bAutonumEditable As Boolean
    Private cAutonumField As clsTransactionInfo
    Private sDocPath As String
    Private sDBIP As String
    ''' <summary>
    ''' Read with SystemGetInt and written with ToString, so it round-trips as a decimal integer.
    ''' </summary>
    Private sDBPort As Integer

    ''' <summary>
    ''' Declared WithEvents so the Handles clause of GruppeHasChanged follows whatever instance is
    ''' assigned; Load assigns both, and until then they are Nothing.
    ''' </summary>
    Friend WithEvents LTGruppen As clsGruppeWithGroups
    Friend WithEvents TPGruppen As clsGruppeWithGroups

    ''' <summary>
    ''' Numbered from 1, so tdate is 1 and userfield3 is 7; Load builds
    ''' colTransactionInfosForChainTransaction from these members.
    ''' </summary>
    Public Enum TransactionDiscreteInfoFields
        tdate = 1
        ttime
        belegnr
        text
        userfield1
        userfield2
        userfield3
    End Enum

    ''' <summary>
    ''' Numbered from 1, belegnr 1 up to userfield3 5; Load builds colTransactionInfosForDoublecheck
    ''' from these members.
    ''' </summary>
    Public Enum TransactionInfoFields
        belegnr = 1
        text
        userfield1
        userfield2
        userfield3
    End Enum
    ''' <summary>
    ''' Starts at 0 with inactive, matching each entry's index in colAutonumfields; for example
    ''' belegnr is 1 and its entry is colAutonumfields(1).
    ''' </summary>
    Public Enum AutonumFields
        inactive
        belegnr
        text
        userfield1
        userfield2
        userfield3
    End Enum
    ''' <summary>
    ''' Stored by member name through ToString and read back by name in Load, so renaming a member
    ''' makes older entries fall back to NoAutoFill.
    ''' </summary>
    Public Enum UserfieldFillTypes
        NoAutoFill
        AutoFill
        Userlist
    End Enum
    Public Enum UserfieldAutoFillTypes
        FillFromTP = 1
        FillGlobal
    End Enum

    Public Property DocPath() As String
        Get
            Return sDocPath
        End Get
        Set(ByVal value As String)
            sDocPath = value
            bChanged = True
        End Set
    End Property
    ''' <summary>
    ''' Default property, so indexing an instance directly, like settings(2), reads or writes the
    ''' fill type of userfield 2.
    ''' </summary>
    Default Public Property Userfield_FillType(ByVal UserfieldNo As Integer) As UserfieldFillTypes
        Get
            Return Me.eUserfield_FillType(UserfieldNo)
        End Get
        Set(ByVal value As UserfieldFillTypes)
            ' Mono validates every radio button when the dialog closes, which sets the same value.
            If Me.eUserfield_FillType(UserfieldNo) <> value Then bChanged = True
            Me.eUserfield_FillType(UserfieldNo) = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the two enum-typed properties, this marks the settings changed on every assignment,
    ''' even with the same value.
    ''' </summary>
    Public Property Userfield_FillFromSelection(ByVal UserfieldNo As Integer) As Boolean
        Get
            Return Me.bUserfield_FillFromSelection(UserfieldNo)
        End Get
        Set(ByVal value As Boolean)
            Me.bUserfield_FillFromSelection(UserfieldNo) = value
            bChanged = True
        End Set
    End Property
    Public Property Userfield_AutofillType(ByVal UserfieldNo As Integer) As UserfieldAutoFillTypes
        Get
            Return Me.eUserfield_AutofillType(UserfieldNo)
        End Get
        Set(ByVal value As UserfieldAutoFillTypes)
            ' Mono validates every radio button when the dialog closes, which sets the same value.
            If Me.eUserfield_AutofillType(UserfieldNo) <> value Then bChanged = True
            Me.eUserfield_AutofillType(UserfieldNo) = value
        End Set
    End Property
    ''' <summary>
    ''' Lets callers clear the dirty flag once the settings are saved; UpdateAll itself leaves it as
    ''' it is.
    ''' </summary>
    Public Property Changed() As Boolean
        Get
            Return Me.bChanged
        End Get
        Set(ByVal value As Boolean)
            Me.bChanged = value
        End Set
    End Property
    ''' <summary>
    ''' Setting the value marks the settings changed, but UpdateAll writes it only after
    ''' UnlockAutonumberNextNum.
    ''' </summary>
    Public Property AutonumberNextNum() As Integer
        Get
            Return Me.iAutonumNextNum
        End Get
        Set(ByVal value As Integer)
            Me.iAutonumNextNum = value
            bChanged = True
        End Set
    End Property
    ''' <summary>
    ''' Load assigns an entry of colAutonumfields here; whatever object is set is saved through its
    ''' ENUMName.
    ''' </summary>
    Public Property AutonumberField() As clsTransactionInfo
        Get
            Return Me.cAutonumField
        End Get
        Set(ByVal value As clsTransactionInfo)
            Me.cAutonumField = value
            bChanged = True
        End Set
    End Property
    Public Property AutonumberMask() As String
        Get
            Return Me.sAutonumMask
        End Get
        Set(ByVal value As String)
            Me.sAutonumMask = value
            bChanged = True
        End Set
    End Property
    Public Property AutonumberEditable() As Boolean
        Get
            Return Me.bAutonumEditable
        End Get
        Set(ByVal value As Boolean)
            Me.bAutonumEditable = value
            bChanged = True
        End Set
    End Property

    Public Property DBcheckIntervall() As Integer
        Get
            Return Me.iDBcheckIntervall
        End Get
        Set(ByVal value As Integer)
            Me.iDBcheckIntervall = value
            bChanged = True
        End Set
    End Property
    Public Property BuchungOhneZeit() As Boolean
        Get
            Return Me.bBuchungOhneZeit
        End Get
        Set(ByVal value As Boolean)
            Me.bBuchungOhneZeit = value
            bChanged = True
        End Set
    End Property
    Public Property BuchungAllowMultiLT() As Boolean
        Get
            Return Me.bBuchungAllowMultiLT
        End Get
        Set(ByVal value As Boolean)
            Me.bBuchungAllowMultiLT = value
            bChanged = True
        End Set
    End Property
    Public Property SaldoCalc() As Boolean
        Get
            Return Me.bSaldoCalc
        End Get
        Set(ByVal value As Boolean)
            Me.bSaldoCalc = value
            bChanged = True
        End Set
    End Property
    Public Property userfield_active(ByVal UserfieldNo As Integer) As Boolean
        Get
            Return Me.buserfield_active(UserfieldNo)
        End Get
        Set(ByVal value As Boolean)
            Me.buserfield_active(UserfieldNo) = value
            bChanged = True
        End Set
    End Property
    Public Property userfield_name(ByVal UserfieldNo As Integer) As String
        Get
            Return Me.suserfield_name(UserfieldNo)
        End Get
        Set(ByVal value As String)
            Me.suserfield_name(UserfieldNo) = value
            bChanged = True
        End Set
    End Property
    Public Property Adminkennwort() As String
        Get
            Return Me.sAdminKennwort
        End Get
        Set(ByVal value As String)
            Me.sAdminKennwort = value
            bChanged = True
        End Set
    End Property
    Public Property Benutzersteuerung() As Boolean
        Get
            Return Me.bBenutzersteuerung
        End Get
        Set(ByVal value As Boolean)
            Me.bBenutzersteuerung = value
            bChanged = True
        End Set
    End Property

    Public Property DBIP As String
        Get
            Return Me.sDBIP
        End Get
        Set(value As String)
            Me.sDBIP = value
            bChanged = True
        End Set
    End Property

    Public Property DBPort As Integer
        Get
            Return Me.sDBPort
        End Get
        Set(value As Integer)
            Me.sDBPort = value
            bChanged = True
        End Set
    End Property

    ''' <summary>
    ''' Runs for DataHasChanged from either group list, including the instances assigned later in
    ''' Load, since both fields are WithEvents.
    ''' </summary>
    Private Sub GruppeHasChanged() Handles LTGruppen.DataHasChanged, TPGruppen.DataHasChanged
        bChanged = True
    End Sub

    Public Sub UnlockAutonumberNextNum()
        bAutonumNextNumUnlocked = True
    End Sub
    ''' <summary>
    ''' Sets defaults so a fresh instance is usable before Load; the colAutonumfields loop
    ''' constructs clsTransactionInfo objects, which already read system entries through Database.
    ''' </summary>
    Public Sub New()
        Dim s As Object
        bAutonumNextNumUnlocked = False
        bChanged = False
        colKilledBenutzer = New List(Of clsBenutzer)
        sAdminKennwort = ""
        bBenutzersteuerung = False

        For i As Integer = 1 To 3
            suserfield_name(i) = ""
            buserfield_active(i) = False
            eUserfield_FillType(i) = UserfieldFillTypes.NoAutoFill
            ' UserfieldAutoFillTypes has no member with value 0, the array default, so each used
            ' slot is set to FillFromTP explicitly.
            eUserfield_AutofillType(i) = UserfieldAutoFillTypes.FillFromTP
            bUserfield_FillFromSelection(i) = False
        Next

        bBuchungOhneZeit = False
        bBuchungAllowMultiLT = False
        bSaldoCalc = False
        iDBcheckIntervall = 0
        bAutonumEditable = False
        bAutonumNextNumUnlocked = False
        ' A separate inactive object, not the one in colAutonumfields; Load replaces it with the
        ' list entry.
        cAutonumField = New clsTransactionInfo(AutonumFields.inactive)
        sAutonumMask = "#"
        iAutonumNextNum = 1
        bAutonumNextNumUnlocked = False
        sDocPath = ""
        ' GetValues returns members sorted by value, so entries for 0 to 5 are added in order and
        ' each lands at the index equal to its value.
        For Each s In [Enum].GetValues(GetType(AutonumFields))
            colAutonumfields.Add(New clsTransactionInfo(s))
        Next
    End Sub
    Public Sub UpdateAllBenutzer()
        For Each l As clsBenutzer In Me.colBenutzer
            l.Update()
        Next
    End Sub
    Public Sub DeleteAllKilledBenutzer()
        For Each l As clsBenutzer In Me.colKilledBenutzer
            l.Kill()
        Next
    End Sub
    ''' <summary>
    ''' Users are updated and killed first through their own methods; the settings themselves are
    ''' gathered in sSQL.
    ''' </summary>
    Public Sub UpdateAll()
        UpdateAllBenutzer()
        DeleteAllKilledBenutzer()

        ' Handed to every SystemSet call below and executed only at the end, so no setting is
        ' written before the final ExecuteNonQuery.
        Dim sSQL As String = ""
        Database.SystemSet("benutzersteuerung", IIf(bBenutzersteuerung, "1", "0"), sSQL)
        ' The password goes through Allgemein.CodeString with the second argument True, where Load
        ' passes False for the stored text.
        Database.SystemSet("adminkennwort", Allgemein.CodeString(Me.sAdminKennwort, True, False, True), sSQL)
        Database.SystemSet("BuchungOhneZeit", IIf(bBuchungOhneZeit, "1", "0"), sSQL)
        Database.SystemSet("BuchungAllowMultiLT", IIf(bBuchungAllowMultiLT, "1", "0"), sSQL)
        Database.SystemSet("SaldoCalc", IIf(bSaldoCalc, "1", "0"), sSQL)
        Database.SystemSet("dbcheckintervall", iDBcheckIntervall.ToString, sSQL)
        Database.SystemSet("DBIP", sDBIP.ToString, sSQL)
        Database.SystemSet("DBPort", sDBPort.ToString, sSQL)

        ' Entry names are built from the number, so userfield 2 is saved as userfield2_name,
        ' userfield2_active and so on.
        For i As Integer = 1 To 3
            Database.SystemSet("userfield" & i & "_name", suserfield_name(i), sSQL)
            Database.SystemSet("userfield" & i & "_active", IIf(buserfield_active(i), "1", "0"), sSQL)
            ' Saved as the member name, such as AutoFill, which Load checks with Enum.IsDefined.
            Database.SystemSet("userfield" & i & "_FillType", eUserfield_FillType(i).ToString, sSQL)
            Database.SystemSet("userfield" & i & "_AutofillType", eUserfield_AutofillType(i).ToString, sSQL)
            Database.SystemSet("userfield" & i & "_FillFromSelection", IIf(bUserfield_FillFromSelection(i), "1", "0"), sSQL)
        Next

        Database.SystemSet("AutonumMask", Me.sAutonumMask.ToString, sSQL)
        ' Without the unlock, the counter entry in the database keeps its value even if
        ' AutonumberNextNum was set.
        If bAutonumNextNumUnlocked Then
            Database.SystemSet("AutonumNextNum", iAutonumNextNum.ToString, sSQL)
        End If
        Database.SystemSet("AutonumField", Me.cAutonumField.ENUMName, sSQL)
        Database.SystemSet("AutonumEditable", IIf(bAutonumEditable, "1", "0"), sSQL)

        ' Joins the ENUMName of each checked entry with a trailing pipe, so belegnr and text
        ' checked give "belegnr|text|", and nothing checked gives an empty string.
        Dim sTemp As String = ""
        For Each tif As clsTransactionInfo In Me.colTransactionInfosForDoublecheck
            If tif.Checked Then sTemp &= tif.ENUMName & "|"
        Next
        Database.SystemSet("DoubleCheckFields", sTemp, sSQL)

        sTemp = ""
        For Each tif As clsTransactionInfo In Me.colTransactionInfosForChainTransaction
            If tif.Checked Then sTemp &= tif.ENUMName & "|"
        Next
        Database.SystemSet("DiscreteTransactionFields", sTemp, sSQL)

        ' WriteToDB runs its own statements right away, so group changes reach the database before
        ' the batched settings and outside the transaction below.
        LTGruppen.WriteToDB()
        TPGruppen.WriteToDB()
        Database.SystemSet("DocPath", sDocPath, sSQL)

        ' The whole collected SQL runs in one ExecuteNonQuery call between
        ' Database.Transaction(True) and Database.Transaction(False).
        Database.Transaction(True)
        Database.DBSpecial.ExecuteNonQuery(sSQL, -1, True, True)
        Database.Transaction(False)
    End Sub
    ''' <summary>
    ''' Reads every setting back and replaces the in-memory values; the two transaction-info lists
    ''' are appended to, and both group lists are created anew.
    ''' </summary>
    Public Sub Load()
        Dim s As Object
        Dim sSQL As String = ""

        'System.....
        colBenutzer = BenutzerLoadAll()
        ' Booleans are stored as "1" or "0"; any other text, including an empty entry, reads as
        ' False.
        bBenutzersteuerung = IIf(Database.SystemGetString("benutzersteuerung") = "1", True, False)
        Me.sAdminKennwort = Allgemein.CodeString(Database.SystemGetString("adminkennwort"), False, False, True)
        iDBcheckIntervall = Database.getDBcheckIntervall
        sDBIP = Database.SystemGetString("DBIP")
        sDBPort = Database.SystemGetInt("DBPort")

        For i As Integer = 1 To 3
            suserfield_name(i) = Database.SystemGetString("userfield" & i & "_name")
            buserfield_active(i) = IIf(Database.SystemGetString("userfield" & i & "_active") = "1", True, False)
            ' sSQL only holds the stored enum name here; IsDefined with a string checks member
            ' names, so an empty or unknown name falls back to NoAutoFill.
            sSQL = Database.SystemGetString("userfield" & i & "_FillType")
            If [Enum].IsDefined(GetType(UserfieldFillTypes), sSQL) Then
                eUserfield_FillType(i) = [Enum].Parse(GetType(UserfieldFillTypes), sSQL)
            Else
                eUserfield_FillType(i) = UserfieldFillTypes.NoAutoFill
            End If
            sSQL = Database.SystemGetString("userfield" & i & "_AutofillType")
            If [Enum].IsDefined(GetType(UserfieldAutoFillTypes), sSQL) Then
                eUserfield_AutofillType(i) = [Enum].Parse(GetType(UserfieldAutoFillTypes), sSQL)
            Else
                eUserfield_AutofillType(i) = UserfieldAutoFillTypes.FillFromTP
            End If
            bUserfield_FillFromSelection(i) = IIf(Database.SystemGetString("userfield" & i & "_FillFromSelection") = "1", True, False)
        Next

        bBuchungOhneZeit = IIf(Database.SystemGetString("BuchungOhneZeit") = "1", True, False)
        bBuchungAllowMultiLT = IIf(Database.SystemGetString("BuchungAllowMultiLT") = "1", True, False)
        bSaldoCalc = IIf(Database.SystemGetString("SaldoCalc") = "1", True, False)
        bAutonumEditable = IIf(Database.SystemGetString("AutonumEditable") = "1", True, False)
        sSQL = Database.SystemGetString("AutonumField")
        ' The entry of colAutonumfields itself, so a combo box bound to it finds it in its list
        ' (Mono clears the selection for an object the list doesn't hold).
        If [Enum].IsDefined(GetType(AutonumFields), sSQL) Then
            ' Parse yields the member, whose value serves as the index; a stored "text" selects
            ' colAutonumfields(2).
            cAutonumField = colAutonumfields([Enum].Parse(GetType(AutonumFields), sSQL))
        Else
            cAutonumField = colAutonumfields(AutonumFields.inactive)
        End If
        sAutonumMask = Database.SystemGetString("AutonumMask")
        ' An empty mask falls back to "#", the same default New uses.
        If sAutonumMask = "" Then sAutonumMask = "#"
        ' A missing or non-positive counter becomes 1, so the next number is never below 1.
        iAutonumNextNum = Database.SystemGetInt("AutonumNextNum")
        If iAutonumNextNum < 1 Then
            iAutonumNextNum = 1
        End If
        ' Each entry reads its checked state in its constructor, and its CheckChange is wired to
        ' SetupIsChanged so ticking it marks the settings changed.
        For Each s In [Enum].GetValues(GetType(TransactionInfoFields))
            Dim tif As New clsTransactionInfo(s, "DoublecheckFields")
            AddHandler tif.CheckChange, AddressOf SetupIsChanged
            Me.colTransactionInfosForDoublecheck.Add(tif)
        Next

        For Each s In [Enum].GetValues(GetType(TransactionDiscreteInfoFields))
            Dim tif As New clsTransactionInfo(s, "DiscreteTransactionFields")
            AddHandler tif.CheckChange, AddressOf SetupIsChanged
            Me.colTransactionInfosForChainTransaction.Add(tif)
        Next

        ' Each constructor loads its group rows; assigning to the WithEvents fields hooks
        ' GruppeHasChanged to the new instances.
        Me.TPGruppen = New clsGruppeWithGroups(Allgemein.Elementtypes.tp)
        Me.LTGruppen = New clsGruppeWithGroups(Allgemein.Elementtypes.lt)
        sDocPath = Database.SystemGetString("DocPath")
    End Sub

    Public Sub SetupIsChanged()
        bChanged = True
    End Sub


End Class
''' <summary>
''' Wraps one enum member for a checkable list: eName keeps the member, ENUMName its name as used in
''' stored entries, and Name the text shown.
''' </summary>
Public Class clsTransactionInfo

    Private sName As String
    Private sENUMName As String
    Public eName As [Enum]
    Private bChecked As Boolean = False
    Public Event CheckChange()

    ''' <summary>
    ''' For userfield members the display name is the configured name from the entry
    ''' "&lt;member&gt;_name", such as userfield1_name, falling back to ml.getML only when that is
    ''' empty; other members always use ml.getML.
    ''' </summary>
    Public Sub New(ByVal ENUMField As [Enum], Optional ByVal CheckStateString As String = "")
        Dim s As String
        Me.eName = ENUMField
        Me.sENUMName = ENUMField.ToString
        If Me.sENUMName.ToString.StartsWith("userfield") Then
            s = Database.SystemGetString(sENUMName & "_name")
            Me.sName = IIf(s = "", ml.getML(sENUMName), s)
        Else
            Me.sName = ml.getML(sENUMName)
        End If

        ' With a CheckStateString, that entry is read and the object starts checked when the
        ' stored text contains its ENUMName, so "belegnr|text|" checks belegnr and text; bChecked
        ' is set directly, so no CheckChange is raised.
        If CheckStateString <> "" Then
            If Database.SystemGetString(CheckStateString).Contains(sENUMName) = True Then
                bChecked = True
            End If
        End If
    End Sub

    Public Property Checked() As Boolean
        Get
            Return bChecked
        End Get
        Set(ByVal value As Boolean)
            bChecked = value
            ' Raised on every assignment, even when the value stays the same.
            RaiseEvent CheckChange()
        End Set
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return sName
        End Get
    End Property
    Public ReadOnly Property ENUMName() As String
        Get
            Return sENUMName
        End Get
    End Property

    ''' <summary>
    ''' Returns the display name so list controls show Name rather than the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.sName
    End Function
End Class

''' <summary>
''' Group list for one element type, read from and written to the groups table; Groupelements, Add,
''' iErasedKeys, DataChanged and Type come from clsGruppeBase.
''' </summary>
Class clsGruppeWithGroups
    Inherits clsGruppeBase

    Sub New(ByVal Type As Allgemein.Elementtypes)
        MyBase.New(Type)
        Load(Type)
    End Sub
    ''' <summary>
    ''' Clears the current elements, then adds one per row of the given type in name order, together
    ''' with its key.
    ''' </summary>
    Sub Load(ByVal Type As Allgemein.Elementtypes)
        Groupelements.Clear()
        Dim sSQL As String = ""

        ' The type is matched by member name, such as tp or lt as passed from
        ' clsEinstellungenDB.Load.
        sSQL = "SELECT key, name FROM groups WHERE type = '" & Type.ToString & "' ORDER BY name"
        Dim oDS As DataTable = Database.DBSpecial.GetDataset(sSQL, False).Tables("table")
        If oDS.Rows.Count > 0 Then
            For i As Integer = 0 To oDS.Rows.Count - 1
                Add(oDS.Rows(i).Item("name").ToString, oDS.Rows(i).Item("key"))
            Next
        End If
        oDS = Nothing
    End Sub
    Private Sub RemoveAllGroupsFromDB()
        Dim s As String = ""
        For Each k In iErasedKeys
            s = "DELETE FROM groups WHERE key = " & k
            Database.DBSpecial.ExecuteNonQuery(s, -1, False, False)
        Next
    End Sub
    ''' <summary>
    ''' Returns False without touching the database when DataChanged is False, and also when any
    ''' statement throws; True once all changes went through.
    ''' </summary>
    Public Function WriteToDB() As Boolean
        Dim s As String

        If Not DataChanged Then Return False

        Try
            ' Deletes the rows for the keys in iErasedKeys first, then saves the remaining changed
            ' elements.
            RemoveAllGroupsFromDB()
            For Each m As clsGruppenelement In Groupelements
                If m.changed Then
                    s = ""
                    ' Key 0 marks an element not yet in the table, which gets an INSERT with the
                    ' list's type; any other key updates the name of that row.
                    If m.Key <> 0 Then
                        s = "UPDATE groups " & _
                            " SET name = '" & SQLConform(m.name) & "'" & _
                            " WHERE key = " & m.Key
                    Else
                        s = "INSERT INTO groups" & _
                            " (type, name)" & _
                            " VALUES ('" & Type.ToString & "', '" & SQLConform(m.name) & "')"
                    End If
                    Database.DBSpecial.ExecuteNonQuery(s, m.Key, False, False)
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
