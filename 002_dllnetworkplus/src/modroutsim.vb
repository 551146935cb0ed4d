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
    Private macrand As New Random

    ''' <summary>
    ''' The last dotted group of a MAC address: four lower-case hex digits.
    ''' </summary>
    Public Function CreateMacAddr() As String
        Return Hex(macrand.Next(0, &H10000)).PadLeft(4, "0"c).ToLower()
    End Function
End Module
