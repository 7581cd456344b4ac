Imports System.Xml

''' <summary>
''' Options file handler.
''' </summary>
Public Class ConfigOpt
	Private Shared DSoptions As DataSet
	Public Shared ReadOnly Property ConfigFileName() As String
		Get
			Return mConfigFileName
		End Get
	End Property
	Private Shared mConfigFileName As String
	Private Shared ReadOnly _lock As New Object()
	''' <summary>
	''' Initialize options class with a given file name
	''' </summary>
	''' <param name="ConfigFile">The filename to use for config options</param>
	''' <remarks></remarks>
	Public Shared Sub Initialize(ByVal ConfigFile As String)
		Try
			mConfigFileName = ConfigFile
			DSoptions = New DataSet("ConfigOpt")
			' The table must exist before reading, since SetOption looks it up by name.
			NewData()
			If System.IO.File.Exists(ConfigFile) Then
				'Read xmlfile and save to Dataset
				Try
					Using objXMLreader As XmlTextReader = New XmlTextReader(ConfigFile)
						objXMLreader.XmlResolver = Nothing
						Do While objXMLreader.Read
							Select Case objXMLreader.NodeType
								Case XmlNodeType.Element
									If (objXMLreader.GetAttribute("Name") Is Nothing) = False Then
										' An element with a Name attribute becomes an option. A
										' repeated name overwrites the earlier value, so the last
										' one in the file wins.
										SetOption(objXMLreader.GetAttribute("Name"), objXMLreader.GetAttribute("Value"))
									End If
							End Select
						Loop
					End Using
				Catch ex As Exception
					' If reading fails, options read before the error stay loaded.
					Log.LogData(ex)
				End Try
			Else
				Log.LogData("ConfigOpt-Initialize (file not exists): " & ConfigFile)
			End If
			If DSoptions.Tables.Count = 0 Then
				NewData()
			End If
		Catch ex As Exception
			Log.LogData(ex)
		End Try
	End Sub
	''' <summary>
	''' Force reloading option values from underlying file.
	''' </summary>
	Public Shared Sub Reload()
		SyncLock _lock
			DSoptions = Nothing
			Initialize(mConfigFileName)
		End SyncLock
	End Sub

	Private Shared Sub NewData()
		Dim tmpTable As DataTable
		tmpTable = New DataTable("ConfigValues")
		tmpTable.Columns.Add("Name", Type.GetType("System.String"))
		tmpTable.Columns.Add("Value", Type.GetType("System.String"))
		' Attribute mapping makes WriteXml emit ConfigValues elements with Name and Value
		' attributes, which is the shape Initialize reads back.
		tmpTable.Columns("Name").ColumnMapping = MappingType.Attribute
		tmpTable.Columns("Value").ColumnMapping = MappingType.Attribute
		DSoptions.Tables.Add(tmpTable)
	End Sub
	''' <summary>
	''' Store options to file.
	''' </summary>
	Public Shared Sub Store()
		Store(mConfigFileName)
	End Sub

	''' <summary>
	''' Write the available options to the given configfile.
	''' </summary>
	''' <param name="ConfigFile">Default config file to use.</param>
	Public Shared Sub Store(ByVal ConfigFile As String)
		' Later Store() and Reload calls use this file.
		mConfigFileName = ConfigFile
		' With no rows, the file is left untouched.
		If DSoptions.Tables(0).Rows.Count = 0 Then
			Log.LogData("Store-No rows found: " & ConfigFile)
		Else
			DSoptions.WriteXml(ConfigFile)
		End If
	End Sub
	''' <summary>
	''' Get an option from the DataSet
	''' </summary>
	''' <param name="Name">The name of the option to retrieve</param>
	''' <param name="DefaultValue">The default value if the option isn't present in the dataset</param>
	''' <returns>The (current) value of the option</returns>
	Public Shared Function GetOption(ByVal Name As String, Optional ByVal DefaultValue As String = "") As String
		Dim dv As DataView
		Try
			dv = DSoptions.Tables("ConfigValues").DefaultView
			' Single quotes are doubled so a name like O'Brien stays inside the filter literal as
			' 'O''Brien'.
			dv.RowFilter = "Name='" & Replace(Name, "'", "''") & "'"
			If dv.Count > 0 Then
				' Index 1 is the Value column, relying on the column order set in NewData.
				Return CType(dv(0).Item(1), String)
			Else
				Return DefaultValue
			End If
		Catch ex As Exception
		End Try
		' Any failure, such as calling before Initialize, yields the default.
		Return DefaultValue
	End Function
	''' <summary>
	''' Add a new configuration option.
	''' </summary>
	''' <param name="Name">Name of the option</param>
	''' <param name="Value">Value to be assigned to that option</param>
	Public Shared Sub SetOption(ByVal Name As String, ByVal Value As String)
		Dim dv As DataView
		Dim NewRow As DataRow

		dv = DSoptions.Tables("ConfigValues").DefaultView
		dv.RowFilter = "Name='" & Replace(Name, "'", "''") & "'"
		If dv.Count > 0 Then
			dv(0).Item(1) = Value
		Else
			NewRow = DSoptions.Tables("ConfigValues").NewRow
			NewRow("Name") = Name
			NewRow("Value") = Value
			DSoptions.Tables("ConfigValues").Rows.Add(NewRow)
		End If
	End Sub

	Public Shared Sub WriteRows()
		Try
			Log.LogData("WriteRows-ConfigFile: " & mConfigFileName)
			If (DSoptions Is Nothing) = False Then
				Log.LogData("WriteRows-OptionsCount: " & DSoptions.Tables(0).Rows.Count)
				For Each oRow As DataRow In DSoptions.Tables(0).Rows
				Next
			End If
		Catch ex As Exception
			Log.LogData(ex)
		End Try
	End Sub
End Class
