' Aggregates a commissioning status from child entries up to their parents and runs the
' shortage-list form around it. One BerechneKommStatus overload walks TreeListNodes and pushes
' KommStatus and Kennzeichen into each parent. The other walks dtTreeView rows linked by ParentID
' and writes the result into the row itself. The date pickers keep Von no later than Bis, the load
' button clears both grids and rebuilds the tree, and focusing a node fills the status bar and
' optionally the shortage grids. Option Compare Text makes string comparisons here, such as the
' week comparisons in cell drawing, case-insensitive.
Option Compare Text

Imports DevExpress.XtraTreeList.Nodes
Imports Universal4.Database
Imports Universal4.FileIO
Imports Universal4.Functions

Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Variablen"

#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Statusaggregation anhand der Nodes durchführen (ohne SQL)
    ''' </summary>
    ''' <param name="Node">Knoten Node</param>
    ''' <remarks>ACHTUNG: Erfordert die Spalten "Kommstatus" und "Kennzeichen" am Ende!!</remarks>
    Private Sub BerechneKommStatus(ByRef Node As TreeListNode)
        ' Works post-order: the children are recursed first, each folding its status into this
        ' node, and only then does this node fold its aggregated status into its own parent, whose
        ' current KommStatus serves as the running value.
        Try
            ' Nodes with KeinLager = 1 or an Auftragsmenge of 0 return before recursing, so
            ' neither they nor their subtree influence the parent.
            If NINI(Node.Item("KeinLager")) = 1 OrElse NIND(Node.Item("Auftragsmenge")) = 0 Then Exit Sub

            'Wenn Son Bearbeitungsvorgänge hat
            If Node.HasChildren Then
                'Alle Bearbeitungsvorgänge von Sonderbearbeitungen durchlaufen
                For Each subNode As TreeListNode In Node.Nodes
                    'Rekursiv abarbeiten
                    BerechneKommStatus(subNode)
                Next
            End If

            'Kommstatus und Kennzeichen Elternknoten
            If Node.ParentNode IsNot Nothing Then
                ' A child 0 turns a parent 2 into 1 and a parent outside 0 to 2 into 0. A child 1
                ' turns any parent other than 1 into 1. A child 2 turns a parent 0 into 1 and a
                ' parent outside 0 to 2 into 2. Kennzeichen is written only when KommStatus
                ' changes: 1 for 1, 2 for 2, and -1 for 0.
                Select Case NINI(Node.Item("KommStatus"))
                    Case 0
                        Select Case NINI(Node.ParentNode.Item("KommStatus"))
                            Case 0, 1
                            Case 2  'Teilkommissioniert
                                Node.ParentNode.Item("KommStatus") = 1 '...nur 1 verwenden!!! (knifflig aber richtig)
                                Node.ParentNode.Item("Kennzeichen") = 1
                            Case Else
                                Node.ParentNode.Item("KommStatus") = 0 'Nicht kommissioniert
                                Node.ParentNode.Item("Kennzeichen") = -1
                        End Select
                    Case 1
                        'Kommstatus hochsetzen
                        Select Case NINI(Node.ParentNode.Item("KommStatus"))
                            Case 0 'Teilkommissioniert
                                Node.ParentNode.Item("KommStatus") = 1
                                Node.ParentNode.Item("Kennzeichen") = 1
                            Case 1
                            Case 2  'Teilkommissioniert
                                Node.ParentNode.Item("KommStatus") = 1
                                Node.ParentNode.Item("Kennzeichen") = 1
                            Case Else
                                Node.ParentNode.Item("KommStatus") = 1
                                Node.ParentNode.Item("Kennzeichen") = 1
                        End Select
                    ' Example: a parent outside 0 to 2 with children 2, 2 ends as 2. With children
                    ' 2, 0 the first child sets 2 and the second lowers it to 1 through the Case 0
                    ' branch. A parent starting at 0 never reaches 2.
                    Case 2
                        'Kommstatus hochsetzen
                        Select Case NINI(Node.ParentNode.Item("KommStatus"))
                            Case 0 'Teilkommissioniert
                                Node.ParentNode.Item("KommStatus") = 1
                                Node.ParentNode.Item("Kennzeichen") = 1
                            Case 1
                            Case 2
                            Case Else
                                Node.ParentNode.Item("KommStatus") = 2
                                Node.ParentNode.Item("Kennzeichen") = 2
                        End Select
                End Select
            End If
        Catch ex As Exception
            ' Errors are only logged. Each recursive call has its own Try, so a failing child
            ' leaves earlier updates in place and its siblings are still processed.
            WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Statusaggregation für Tree-List (ohne SQL)
    ''' </summary>
    ''' <param name="row">Treelist-Row (DataTable)</param>
    Private Sub BerechneKommStatus(ByRef row As DataRow)
        Try
            'Kommstatus aller Untergeordneten prüfen
            Dim Rows As DataRow() = dtTreeView.Select("ParentID='" & NINS(row.Item("ID")) & "'")
            ' The row's own status is the start value. A status outside 0 to 2 matches no Case
            ' below and is kept whatever the children hold, and a row without children is left
            ' unchanged.
            Dim kom As Integer = NINI(row.Item("KommStatus"))
            If Rows.Length > 0 Then
                'Alle Subrows durchlaufen
                For i As Integer = 0 To Rows.Length - 1
                    'Rekursiv
                    Call BerechneKommStatus(Rows(i))
                    ' The child has already been aggregated by the call above, so its final
                    ' KommStatus is the one compared here.
                    Select Case kom
                        ' Starting from the row's own status, a child with 1 is taken over, a child
                        ' with 2 only if it is the first subrow, otherwise it gives 1.
                        ' Example: own 0 with children 2, 2 gives 2. Own 0 with children 2, 0
                        ' gives 1.
                        Case 0 '= nicht kommissioniert
                            If NINI(Rows(i).Item("KommStatus")) = 1 Then
                                kom = 1
                            ElseIf NINI(Rows(i).Item("KommStatus")) = 2 Then
                                kom = If(i = 0, 2, 1)
                            End If
                        Case 1 '= teilkommissioniert
                            kom = 1
                            Exit For
                        ' Once 1 is reached nothing raises it again, so both downgrade paths end
                        ' the loop at once.
                        Case 2 '= vollkommissioniert
                            If NINI(Rows(i).Item("KommStatus")) <> 2 Then
                                kom = 1
                                Exit For
                            End If
                    End Select
                Next
                'Parent updaten
                row.Item("KommStatus") = kom
            End If
        Catch ex As Exception
            ' An exception before the final assignment leaves the row's KommStatus as it was.
            WriteErrorLog(ex)
        End Try
    End Sub

#End Region

#Region "Forms"

    Private Sub btnSchließen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSchließen.ItemClick
        Me.Close()
    End Sub

#End Region

#Region "Objektereignisse"

    Private Sub BarEditItem1_EditValueChanged(sender As Object, e As EventArgs) Handles datVon.EditValueChanged
        Try
            ' Moves Bis up to Von. This assignment raises datBis_EditValueChanged, which finds
            ' both values equal and only refreshes the Bis week caption.
            If NINT(datVon.EditValue) > NINT(datBis.EditValue) Then
                datBis.EditValue = datVon.EditValue
            End If
            txtVon.Caption = "(KW " & KW(NINT(datVon.EditValue), True) & ")"
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub datBis_EditValueChanged(sender As Object, e As EventArgs) Handles datBis.EditValueChanged
        Try
            ' Mirror of the Von handler: an earlier Bis pulls Von down, and Von's handler then
            ' only updates its own caption.
            If NINT(datBis.EditValue) < NINT(datVon.EditValue) Then
                datVon.EditValue = datBis.EditValue
            End If
            txtBis.Caption = "(KW " & KW(NINT(datBis.EditValue), True) & ")"
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Try
            ' Stays disabled while TreeviewAufbauen runs, which makes tlAuftrag_FocusedNodeChanged
            ' ignore focus changes caused by the rebuild. Finally re-enables it even when loading
            ' fails.
            BarButtonItem1.Enabled = False
            BarStaticItem2.Caption = String.Empty
            gcFehlteile.DataSource = Nothing
            gcFehlteile.Refresh()
            gcNettoFehlteile.DataSource = Nothing
            gcNettoFehlteile.Refresh()
            TreeviewAufbauen()
        Catch ex As Exception
            WriteErrorLog(ex)
        Finally
            BarButtonItem1.Enabled = True
        End Try
    End Sub

    Private Sub tlAuftrag_CustomDrawNodeCell(sender As Object, e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles tlAuftrag.CustomDrawNodeCell
        Try
            ' The exact type check skips nodes of classes derived from TreeListNode.
            If e.Node IsNot Nothing AndAlso e.Node.GetType Is GetType(TreeListNode) Then
                Select Case e.Column.Name
                    Case "gcolGewTermin", "gcolBestTermin"
                        ' Week cells are compared as strings, after removing the slash, against
                        ' DBKW of today and of today plus seven days. The less and greater checks
                        ' order weeks correctly only when both strings share the same fixed
                        ' layout. The current week is yellow, earlier weeks red, next week blue
                        ' and later weeks dark green, and empty text keeps the default look.
                        Dim cellText As String = NINS(e.CellText).Replace("/", "")
                        Dim current As String = DBKW(Today)
                        Dim nextWeek As String = DBKW(Today.AddDays(7))

                        If cellText.Length > 0 Then
                            If cellText = current Then
                                e.Appearance.BackColor = Color.Yellow
                                e.Appearance.ForeColor = Color.Black
                            ElseIf cellText < current Then
                                e.Appearance.BackColor = Color.Red
                                e.Appearance.ForeColor = Color.White
                            ElseIf cellText > current Then
                                If cellText = nextWeek Then
                                    e.Appearance.BackColor = Color.Blue
                                    e.Appearance.ForeColor = Color.White
                                Else
                                    e.Appearance.BackColor = Color.DarkGreen
                                    e.Appearance.ForeColor = Color.White
                                End If
                            End If
                        End If
                    Case "gcolLiefertermin"
                        ' Uses the same colours at day level, with tomorrow taking the blue. The
                        ' time of day is dropped, so a value later today still counts as today.
                        Dim Liefertermin As Date = NINT(e.CellValue).Date
                        If Liefertermin = Today Then
                            e.Appearance.BackColor = Color.Yellow
                            e.Appearance.ForeColor = Color.Black
                        ElseIf Liefertermin < Today Then
                            e.Appearance.BackColor = Color.Red
                            e.Appearance.ForeColor = Color.White
                        ElseIf Liefertermin > Today Then
                            If Liefertermin = Today.AddDays(1) Then
                                e.Appearance.BackColor = Color.Blue
                                e.Appearance.ForeColor = Color.White
                            Else
                                e.Appearance.BackColor = Color.DarkGreen
                                e.Appearance.ForeColor = Color.White
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub tlAuftrag_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tlAuftrag.FocusedNodeChanged
        Try
            ' Reacts only while the load button is enabled, so nothing is loaded for nodes focused
            ' during a rebuild.
            If BarButtonItem1.Enabled Then
                ' The condition amounts to a non-empty ID. Nodes without one clear the status text
                ' and both grids.
                If e.Node IsNot Nothing AndAlso (CDbl(NINS(e.Node.Item("ID")).Length.ToString) > 0) Then
                    BarStaticItem2.Caption = NINS(e.Node.Item("ID")) & " - " & NINS(e.Node.Item("Art")) & " " & NINS(e.Node.Item("Artikelnummer")) & " [" & NINS(e.Node.Item("Bezeichnung1")) & " " & NINS(e.Node.Item("Bezeichnung2")) & "]"
                    BarStaticItem2.Refresh()
                    ' The shortage grids are filled for the focused node only when this box is
                    ' checked.
                    If chkLagerbestandAnzeigen.Checked Then
                        Fehlteile_anzeigen(e.Node)
                        NettoFehlteile_anzeigen(e.Node)
                    End If
                Else
                    Me.BarStaticItem2.Caption = String.Empty
                    Me.BarStaticItem2.Refresh()
                    gcFehlteile.DataSource = Nothing
                    gcNettoFehlteile.DataSource = Nothing
                End If
            End If
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

#End Region

End Class
