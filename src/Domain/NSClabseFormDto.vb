Namespace Cylaza.Sysatro.CAS.Domain

    ' One CLABSI form, or one of its detail or antibiotic rows, as the entry page fills it.
    Public Class NSClabseFormDto
        ''' <summary>
        ''' PT_NO, IP_NO and DoCode are used only when a new form is inserted. An update finds the
        ''' form by CFNSLNO alone.
        ''' </summary>
        Public Property PT_NO As String
        Public Property IP_NO As String
        Public Property DoCode As String
        Public Property CFNSLNO As String
        Public Property Diagnosis As String
        ''' <summary>
        ''' A Date left unset is Date.MinValue, which Database.Command stores as null. The same
        ''' holds for every Date property below.
        ''' </summary>
        Public Property DeviceInsertionDate As Date
        Public Property DeviceInsertionPlace As String
        ''' <summary>
        ''' Shared text: it holds the central-line days on the form and the number of days on an
        ''' antibiotic row.
        ''' </summary>
        Public Property noofdays As String
        Public Property Dateofevent As Date
        Public Property HistoryofPatient As String

        ''' <summary>
        ''' The row's 1-based position in the last load, as itemslno gave it. SaveRows uses it to
        ''' find the row's id, so it matters only when IsSaved is set.
        ''' </summary>
        Public Property SerialNo As String
        Public Property IsSaved As Boolean
        Public Property IsEdited As Boolean
        Public Property IsRemoved As Boolean

        Public Property ClabsiDate As Date
        Public Property TLC As String
        Public Property Fever As String
        Public Property Specimen As String
        Public Property CulutreReport As String

        ''' <summary>
        ''' The antibiotic row's dates. Its day count is noofdays above.
        ''' </summary>
        Public Property AHDate As Date
        Public Property AHStartedon As Date
        Public Property AHStoppedon As Date
    End Class

End Namespace
