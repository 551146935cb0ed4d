''' <summary>
''' The values that the lab's host sets and that the library's forms share.
''' </summary>
Public Module modroutsim
    Public con As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' The column name of the chosen device: the key of its rows.
    ''' </summary>
    Public deviceused As String
    Public blncheckforms As Boolean
    Public blncheckisformopen As Boolean
    Public networkflashcard As String
    ''' <summary>
    ''' "p" when the MAC filter permits only the listed addresses, "d" when it prevents them.
    ''' </summary>
    Public wmacpdeny As String
    ''' <summary>
    ''' The lab or saved configuration file: a name in userconf_files, or in Simures when
    ''' gblnuserres is set.
    ''' </summary>
    Public expfilepath As String
    Public gblnuserres As Boolean
    ''' <summary>
    ''' Review mode: Save and Reset are disabled and the answer button reads "View Correct Answer".
    ''' </summary>
    Public gblnuserres1 As Boolean
    Public gblnusercorans As Boolean
    Public gblnopenexp As Boolean
    Public gintfontsize As Integer
    ''' <summary>
    ''' The question being answered: its row of simulator1qus.
    ''' </summary>
    Public gcurqid As Integer
    ''' <summary>
    ''' The question text shown beside the lab.
    ''' </summary>
    Public networkinst As String
    Public blnrevcoransopen As Boolean
    Private macrand As New Random

    Public Function App_path() As String
        Return My.Application.Info.DirectoryPath
    End Function

    ''' <summary>
    ''' The last dotted group of a MAC address: four lower-case hex digits.
    ''' </summary>
    Public Function CreateMacAddr() As String
        Return Hex(macrand.Next(0, &H10000)).PadLeft(4, "0"c).ToLower()
    End Function
End Module
