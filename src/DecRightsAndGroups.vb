''' <summary>
''' Gives fixed integer codes to permission areas (rightGroups) and permission kinds (rights).
''' </summary>
Public Enum rightGroups
    rightGroupDocuments = 0
    rightGroupDBlocking = 1
    rightGroupTauschpartner = 2
    rightGroupPalett = 3
    rightGroupTransaction = 4
    rightGroupAnalysis = 5
    rightGroupSetup = 6
    rightGroupGruppen = 7
    rightGroupGruppenelemente = 8
    rightGroupDBTools = 9
    rightGroupValidate = 10
    rightGroupMobileApp = 11
    rightGroupMobileImport = 12
End Enum

''' <summary>
''' Combined rights are separate codes, not bit flags: rightEditCreate is 4, not rightEdit Or
''' rightCreate (0 Or 1 = 1).
''' </summary>
Public Enum rights
    rightEdit = 0
    rightCreate = 1
    rightKill = 2
    rightAccess = 3
    rightEditCreate = 4
    rightEditKill = 5
End Enum
