Imports System.Data
Imports System.IO
Imports System.Reflection

''' <summary>
''' Reads one XML file per language; the texts sit in row 0, in columns named by text ID.
''' </summary>
Public Class int_pW_LanguageText
  ' Hilfsklasse zum einlesen des Sprachfiles

  Dim dsetData As DataSet
  Dim strFileName As String
  Dim LanguageID As String
  Dim boolError As Boolean

  ReadOnly Property LangKey() ' As String

    Get
      Return LanguageID
    End Get
  End Property

  Public Sub New(ByVal ProductName As String)    ' Parameter is Package-Name
    ' Ermittle die aktuelle Kultureinstellung
    LanguageID = System.Globalization.CultureInfo.CurrentCulture.ToString
    ' Takes only the language part of the culture name: de-DE gives "de", which selects
    ' ProductName.DE.xml.
    LanguageID = LanguageID.Substring(0, 2)
    Me.strFileName = AppPath() & "\Language\" & ProductName & "." & LanguageID.ToUpper & ".xml"
    dsetData = New DataSet(ProductName)
    Try
      dsetData.ReadXml(strFileName)
    Catch ex As Exception
      Try
        ' Falls back to English. If that also fails, every getMessage call returns "***ERR
        ' LANG***".
        dsetData.ReadXml(AppPath() & "\Language\" & ProductName & ".EN.xml")
        LanguageID = "EN"
      Catch exN As Exception
        MessageBox.Show(exN.Message)
        boolError = True
      End Try
    End Try
  End Sub

  Public Function getMessage(ByVal TextID As String) As String
    ' Return the text which goes with the passed ID.
    If boolError Then Return "***ERR LANG***"
    Dim dtblLang As DataTable = Me.dsetData.Tables.Item(0)
    Try
      ' getMessage selects the text from the table, and returns the value.
      Dim str As String = dtblLang.Rows(0)(TextID)
      str = str.Replace("NEWLINE", vbNewLine)
      Return str
    Catch ex As Exception
      Return "***ERR POS***"
    End Try
  End Function

  Private Shared Function AppPath() As String
    ' Rückgabe komplette Dateinamen mit Pfad
    Return Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
  End Function   ' AppPath()

End Class
