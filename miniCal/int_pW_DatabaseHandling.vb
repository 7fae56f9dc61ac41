Imports System.Data
Imports System.IO

''' <summary>
''' Keeps the settings in a local XML file, with one row in table tblConfigs, and loads them into
''' dsetData when constructed.
''' </summary>
Public Class int_pW_DatabaseHandling

  Public Sub New(ByVal Path As String)    ' Parameter ist der Pfad mitsamt dem Dateinamen
    
    ' If the file is missing it is created with defaults first; if creation fails, nothing is
    ' loaded.
    If existsDataBase(Path) Then
      ' Daten einlesen
      connectDataBase(Path, True)
     Else
      ' Datenbankdatei erstellen
      If createDatabase(Path) Then
        ' Daten einlesen
        connectDataBase(Path, True)
      End If
    End If
  End Sub

  Private Function existsDataBase(ByVal path As String) As Boolean
    ' Existiert das Datenfile
    Return File.Exists(path)
  End Function

  Private Function createDatabase(ByVal Path As String) As Boolean
    ' Datenbank erstellen

    Try
      ' The file is written without a schema, so on reload ReadXml infers every column as a
      ' string.
      Dim datSet As New DataSet()
      datSet.DataSetName = "miniCal"

      Dim myTable As New DataTable()
      myTable.TableName = "tblConfigs"

      Dim myColumn As DataColumn = myTable.Columns.Add()
      myColumn.Caption = "fldID"
      myColumn.ColumnName = "fldID"
      myColumn.DataType = 0.GetType
      myColumn = Nothing

      Dim str_Default As String = ""
      myColumn = myTable.Columns.Add()
      myColumn.Caption = "fldVersion"
      myColumn.ColumnName = "fldVersion"
      myColumn.DataType = str_Default.GetType
      myColumn = Nothing

      myColumn = myTable.Columns.Add()
      myColumn.Caption = "fldMenuStyle"
      myColumn.ColumnName = "fldMenuStyle"
      myColumn.DataType = 0.GetType
      myColumn.DefaultValue = 0
      myColumn = Nothing

      myColumn = myTable.Columns.Add()
      myColumn.Caption = "fldPlayMenuSound"
      myColumn.ColumnName = "fldPlayMenuSound"
      myColumn.DataType = True.GetType
      myColumn.DefaultValue = 1
      myColumn = Nothing

      datSet.Tables.Add(myTable)

      Dim myRow As DataRow = datSet.Tables("tblConfigs").NewRow
      ' Only fldID and fldVersion are set; the other fields take their column defaults.
      myRow.Item("fldID") = 0      ' der entsprechende Versionsstand
      myRow.Item("fldVersion") = GetVersion()      ' der entsprechende Versionsstand
      datSet.Tables("tblConfigs").Rows.Add(myRow)
      datSet.WriteXml(Path)
      ' Tells the caller that this start created the file.
      swFirstRun = True
      Return True
    Catch ex As Exception
      MessageBox.Show(ex.Message)
      ' Removes a partly written file, so the next start tries to create it again.
      If File.Exists(Path) Then File.Delete(Path)
      Return False
    End Try
  End Function

  Private Function connectDataBase(ByVal path As String, ByVal boolStatus As Boolean) As Boolean
    ' Verbindung der Datenbank aufbauen (boolStatus=True) oder abbauen (boolStatus=False) True

    If boolStatus Then
      Try
        ' Verbinden
        dsetData = New DataSet()
        ' The return value is ignored by the constructor, so a read failure leaves dsetData empty
        ' without notice.
        dsetData.ReadXml(path)
        Return True
      Catch ex As Exception
        Return False
      End Try
    ElseIf Not boolStatus Then
      Try
        ' Verbindung abbauen`
      Catch ex As Exception
      End Try

    End If
  End Function

  ''' <summary>
  ''' Adds a row with the same fldID 0, because nothing enforces a unique key. It rewrites the file
  ''' only, so dsetData does not see the new row.
  ''' </summary>
  Public Sub FillData(ByVal Path As String)
    ' Daten in Datenbank einfügen
    Dim datSet As New DataSet
    datSet.ReadXml(Path)

    Dim myRow As DataRow = datSet.Tables("tblConfigs").NewRow
    myRow.Item("fldID") = 0
    myRow.Item("fldVersion") = GetVersion()      ' der entsprechende Versionsstand

    datSet.Tables("tblConfigs").Rows.Add(myRow)

    ' Dataset schreiben`
    datSet.WriteXml(Path)
  End Sub

  Public Function MakeDBMoney(ByVal Value As String) As String

    ' Umwandeln in Datenbankkompatibles Format (Double)
    MakeDBMoney = Format(Value, "General Number")
    ' Stores "." as the separator whatever the culture; with intDecimal "," the input 12,5 is
    ' stored as 12.5.
    MakeDBMoney = MakeDBMoney.Replace(intDecimal, ".")
  End Function

  Public Function GetLocalMoney(ByVal Value As String, ByVal Rounded As Boolean, ByVal money As Boolean, ByVal IncludeCurrencySymbol As Boolean) As String
    ' Rückgabe eines Geldbetrags in gerundeter Form im lokalem Format inkl. Tausendertrennpunkt
    ' Falls IncludeCurrencySymbol=True, dann Rückgabe eines Geldbetrags in gerundeter, lokal formatierter Form inkl. Währungszeichen 

    ' Format der Double-Zahl in DB auf "abendländisch" ändern
    Value = Value.Replace(".", intDecimal)
    ' An empty stored value is shown as zero.
    If Value = "" Then Value = "0"

    If Rounded Then
      ' Rungung einstellen
      Value = CStr(Decimal.Round(Decimal.Parse(Value), 2))  ' auf 2 Nachkommastellen runden
    End If

    If IncludeCurrencySymbol Then
      Value = Format(Value, "Currency")  ' 2 Nachkommastellen darstellen ohne Rundung mit Währungzeichen
    ElseIf money Then
      ' ABFRAGE INSBESONDERE BEI EURO-WÄHRUNG NOTWENDIG, DA FORMAT "GENERAL NUMBER" IIRC NICHT ALLE NACHKOMMASTELLEN ANZEIGT sondern immer aufrundet!
      Try
        ' With no separator, Split(...)(1) throws, and the Catch pads the value to two decimals,
        ' e.g. 5 becomes 5,00. More than two decimals are kept as they are.
        If Value.Split(CChar(intDecimal))(1).Length > 2 Then
          Value = Format(Value, "General Number")
          ' Wenn nach dem trennzeichen eins oder zwei nachkommastellen folgen
          If Not Value.Split(CChar(intDecimal))(1).Length >= 2 Then
            ' die fehlenden nullen auffüllen, indem zwei nachkommastellen eintragen
            Value = Format(Value, "Fixed")
          End If
        Else
          ' Wenn das DB-Format gar keine nachkommastelle hat (niemals eigentlich!
          Value = Format(Value, "Fixed")
        End If
      Catch ex As Exception
        Value = Format(Value, "Fixed")
      End Try
    Else
      ' ohne Rundung darstellen ohne Zeichen
      Value = Format(Value, "General Number")
    End If
    Return Value
  End Function  ' GetLocalMoney()

End Class
