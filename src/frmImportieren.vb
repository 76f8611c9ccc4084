' Reads rule definitions from an XML file the user picks, lists each as a checkable entry and adds
' the checked ones to the program's definition list. Opening a file fills DefsToImp and
' lstDefinitionen together, so an entry's index in the list is also the index of its definition in
' the collection. The import step maps checked indices back to definitions this way. Choosing a
' file runs the open step at once, and a finished import empties both lists.
Imports System.Collections.ObjectModel
Imports System.Xml

Public Class frmImportieren

    ''' <summary>
    ''' Parsed definitions, in the same order as the entries in lstDefinitionen. Every add here is
    ''' paired with an add to the list, and both are cleared together, so the indices of the two
    ''' stay aligned.
    ''' </summary>
    Private DefsToImp As New Collection(Of X10Interfaces.StrucDefinition)

    Private Sub cmdDatei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDatei.Click
        OpenFileDialog1.InitialDirectory = ProgramManagment.SettingsFolder
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFile.Text = OpenFileDialog1.FileName
            ' Parses the chosen file right away, so the list shows its contents without a second
            ' click.
            cmdÖffnen.PerformClick()
        End If
    End Sub

    Private Sub cmdÖffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdÖffnen.Click
        ' Both lists are cleared first so that a second file never mixes with the first, even when
        ' the path is missing.
        DefsToImp.Clear()
        lstDefinitionen.Items.Clear()
        If Not IO.File.Exists(txtFile.Text) Then
            MessageBox.Show("Die angegebene Datei kann nicht gefunden werden")
        Else
            Dim objReader As XmlTextReader = Nothing
            Try
                objReader = New XmlTextReader(txtFile.Text)
                Dim ActualDef As New X10Interfaces.StrucDefinition
                ' Stays False until the first Definition element is read. That element has no
                ' earlier definition to store, so it only sets the flag.
                Dim newSetting As Boolean
                With objReader
                    While (.Read())
                        Select Case .NodeType
                            Case XmlNodeType.Element
                                Select Case .Name
                                    Case "Definition"
                                        ' A Definition element stores the one before it. With
                                        ' three Definition elements, the first only sets the flag,
                                        ' the second stores the first and the third stores the
                                        ' second. The third is stored after the loop.
                                        If newSetting Then
                                            DefsToImp.Add(ActualDef)
                                            ' A definition with exactly one action shows that
                                            ' action's description. Zero or several actions show
                                            ' "Mehrere Aktionen".
                                            If ActualDef.Output.Count = 1 Then
                                                lstDefinitionen.Items.Add(ActualDef.Input.Description & " ==> " & ActualDef.Output(0).Description)
                                            Else
                                                lstDefinitionen.Items.Add(ActualDef.Input.Description & " ==> Mehrere Aktionen")
                                            End If
                                            ActualDef = New X10Interfaces.StrucDefinition
                                        Else
                                            newSetting = True
                                        End If
                                        ' Each definition starts with an empty action list, no
                                        ' output handler and a fresh input event.
                                        ActualDef.Output = New X10Interfaces.clsActionCollection
                                        ActualDef.OutputHandler = Nothing
                                        ActualDef.Input = New X10Interfaces.StrucEvent
                                    Case "Input"
                                        ' Attributes are matched by name and unknown names are
                                        ' ignored. A non-numeric PluginID or EventID, or a
                                        ' non-boolean DontCompareAddInfo, makes CInt or CBool
                                        ' throw, which lands in the Catch.
                                        While (.MoveToNextAttribute())
                                            Select Case .Name
                                                Case "PluginID"
                                                    ActualDef.Input.PluginID = CInt(.Value)
                                                Case "EventID"
                                                    ActualDef.Input.EventID = CInt(.Value)
                                                Case "AdditionalInformation"
                                                    ActualDef.Input.AdditionalInformation = .Value
                                                Case "Description"
                                                    ActualDef.Input.Description = .Value
                                                Case "DontCompareAddInfo"
                                                    ActualDef.Input.DontCompareAddInfo = CBool(.Value)
                                            End Select
                                        End While
                                    Case "Output"
                                        ' Each Output element becomes one action, appended in file
                                        ' order.
                                        Dim tmpAction As New X10Interfaces.StrucAction
                                        While (.MoveToNextAttribute())
                                            Select Case .Name
                                                Case "PluginID"
                                                    tmpAction.PluginID = CInt(.Value)
                                                Case "ActionID"
                                                    tmpAction.ActionID = CInt(.Value)
                                                Case "AdditionalInformation"
                                                    tmpAction.AdditionalInformation = .Value
                                                Case "Description"
                                                    tmpAction.Description = .Value
                                            End Select
                                        End While
                                        ActualDef.Output.Add(tmpAction)
                                    Case "OutputHandler"
                                        ' If a definition has several OutputHandler elements, the
                                        ' last one replaces the earlier ones.
                                        ActualDef.OutputHandler = New X10Interfaces.StrucOutputHandler
                                        While (.MoveToNextAttribute())
                                            Select Case .Name
                                                Case "PluginID"
                                                    ActualDef.OutputHandler.PluginID = CInt(.Value)
                                                Case "AdditionalInformation"
                                                    ActualDef.OutputHandler.AdditionalInformation = .Value
                                            End Select
                                        End While

                                End Select
                        End Select
                    End While
                    .Close()
                    ' Stores the last definition, because no later Definition element does it.
                    ' This step is skipped when ActualDef.Input is Nothing.
                    If Not ActualDef.Input Is Nothing Then
                        DefsToImp.Add(ActualDef)
                        If ActualDef.Output.Count = 1 Then
                            lstDefinitionen.Items.Add(ActualDef.Input.Description & " ==> " & ActualDef.Output(0).Description)
                        Else
                            lstDefinitionen.Items.Add(ActualDef.Input.Description & " ==> Mehrere Aktionen")
                        End If
                    End If
                End With
            Catch ex As Exception
                ' On success the reader is closed inside the With block. This closes it when
                ' parsing failed part way.
                If objReader IsNot Nothing Then objReader.Close()
                MessageBox.Show("Beim Laden der Definitionsliste ist ein Fehler aufgetreten: " & ex.Message & _
                                ". Eventuell ist die gewählte Datei nicht für den X10Receiver.NET.")
                ' Any error throws away everything already parsed, so a partly read file is never
                ' offered for import.
                DefsToImp.Clear()
                lstDefinitionen.Items.Clear()
            End Try
        End If
    End Sub

    Private Sub cmdSchließen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchließen.Click
        Me.Close()
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        ' With nothing checked the lists stay as they are and nothing is refreshed.
        If lstDefinitionen.CheckedIndices.Count = 0 Then Exit Sub
        For Each Index As Integer In lstDefinitionen.CheckedIndices
            ' Relies on DefsToImp and lstDefinitionen having the same order.
            Dim tmpDef As X10Interfaces.StrucDefinition = DefsToImp(Index)
            Dim PluginMissing As Boolean = False
            ' A definition can be imported only if its input plugin, its output handler's plugin
            ' (when it has one) and the plugin of every action are all loaded. Any single missing
            ' plugin rejects the whole definition.
            If Not PluginManager.InputPlugins.Contains(tmpDef.Input.PluginID) Then
                PluginMissing = True
            End If
            If Not tmpDef.OutputHandler Is Nothing Then
                If Not PluginManager.OutputHandlingPlugins.Contains(tmpDef.OutputHandler.PluginID) Then
                    PluginMissing = True
                End If
            End If
            For Each TmpAction As X10Interfaces.StrucAction In tmpDef.Output
                If Not PluginManager.OutputPlugins.Contains(TmpAction.PluginID) Then
                    PluginMissing = True
                End If
            Next
            If PluginMissing Then
                ' Names the rejected definition by its list text. The other checked definitions
                ' are still processed.
                MessageBox.Show("Die Definition """ & lstDefinitionen.Items(Index) & """ kann nicht importiert werden, weil nicht alle dazu benötigten Plugins installiert sind!")
            Else
                DefinitionManager.Definitions.Add(tmpDef)
                ' After the definition is added, its input plugin is told about the event it now
                ' has to watch for.
                PluginManager.InputPlugins.Item(tmpDef.Input.PluginID).EventLoadedToDefinitionList(tmpDef.Input)
            End If
        Next
        ' Marks the list as changed and refreshes the main form even when every checked definition
        ' was rejected.
        DefinitionManager.DefinitionListHasChanged = True
        If ProgramManagment.MainForm IsNot Nothing Then ProgramManagment.MainForm.UpdateDefinitionList()
        ' Both lists are emptied after an import, so the file must be opened again to import more
        ' from it.
        DefsToImp.Clear()
        lstDefinitionen.Items.Clear()
    End Sub

    Private Sub cmdAlle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlle.Click
        If lstDefinitionen.Items.Count = 0 Then Exit Sub
        ' Checks every entry. With an empty list the loop would run zero times anyway.
        For Index As Integer = 0 To lstDefinitionen.Items.Count - 1
            lstDefinitionen.SetItemChecked(Index, True)
        Next
    End Sub

    Private Sub cmdKeine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeine.Click
        For Index As Integer = 0 To lstDefinitionen.Items.Count - 1
            lstDefinitionen.SetItemChecked(Index, False)
        Next
    End Sub

End Class
