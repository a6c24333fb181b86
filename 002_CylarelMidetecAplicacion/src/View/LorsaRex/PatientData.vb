Namespace View.LorsaRex
    ''' <summary>
    ''' One row of a retinograph session's PatientData.CSV (header written by NuevoCaso).
    ''' </summary>
    Public Class PatientData
        ''' <summary>
        ''' As in DataFileList, each column is a String auto-property that stays Nothing until set,
        ''' with no parsing or validation in this class.
        ''' </summary>
        Public Property RECID As String
        Public Property CREATE_DATE As String
        Public Property UPDATE_DATE As String
        Public Property PATIENTID As String
        Public Property OTHERID As String
        Public Property ACCESSTIONID As String
        Public Property FAMILYNAME As String
        Public Property GIVENNAME As String
        Public Property MIDDLENAME As String
        Public Property FAMILYNAME_IDE As String
        Public Property GIVENNAME_IDE As String
        Public Property MIDDLENAME_IDE As String
        Public Property FAMILYNAME_PHN As String
        Public Property GIVENNAME_PHN As String
        Public Property MIDDLENAME_PHN As String
        ''' <summary>
        ''' BIRTHDAY is text as well, so no date format is enforced or converted here.
        ''' </summary>
        Public Property BIRTHDAY As String
        Public Property SEX As String
        Public Property RACE As String
        Public Property HISTORY As String
        Public Property DESCRIPTION As String
        ''' <summary>
        ''' STATUS shares its name with a DataFileList column, but neither class inherits from the
        ''' other, so values must be copied between them one by one.
        ''' </summary>
        Public Property STATUS As String
    End Class
End Namespace
