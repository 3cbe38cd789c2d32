' Builds the look of the planning grid gvPlantafel: colour rules that mark wish weeks, delivery
' weeks and delivery dates against the current and next week, and a helper that adds columns to a
' DataTable and, for dtSheme, matching grid columns. CreateStyleConditions rebuilds every rule on
' each call, replaces whatever rules the grid held, and copies the colours to the legend labels.
' ColumnAdd derives missing captions, names and field names from its other arguments. Both methods
' log any exception to ERROR.LOG and report failure by returning False instead of throwing.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports Rebex.Net
Imports Universal4
Imports Universal4.Funktionen
Imports Universal4.Konstanten
Imports Universal4.modLaufzettel
Imports Universal4.modSequenzen

Partial Public Class frmPlantafel
	Inherits DevExpress.XtraEditors.XtraForm

#Region "gvPlantafel"

	''' <summary>
	''' KW must be set before this runs: the yellow and red weeks are compared with it.
	''' </summary>
	Private Function CreateStyleConditions() As Boolean
		Try
			' New objects on each call, with week and date values fixed at the moment of the call,
			' so they only follow the calendar when this method runs again.
			scGrünWunsch = New DevExpress.XtraGrid.StyleFormatCondition
			scGrünLiefer = New DevExpress.XtraGrid.StyleFormatCondition
			scBlauWunsch = New DevExpress.XtraGrid.StyleFormatCondition
			scBlauLiefer = New DevExpress.XtraGrid.StyleFormatCondition
			scGelbWunsch = New DevExpress.XtraGrid.StyleFormatCondition
			scGelbLiefer = New DevExpress.XtraGrid.StyleFormatCondition
			scRotWunsch = New DevExpress.XtraGrid.StyleFormatCondition
			scRotLiefer = New DevExpress.XtraGrid.StyleFormatCondition
			scGrünLieferT = New DevExpress.XtraGrid.StyleFormatCondition
			scRotLieferT = New DevExpress.XtraGrid.StyleFormatCondition
			scBlauLieferT = New DevExpress.XtraGrid.StyleFormatCondition
			scGelbLieferT = New DevExpress.XtraGrid.StyleFormatCondition
			scAuftragGeändert = New DevExpress.XtraGrid.StyleFormatCondition

			' Whole-row highlight for changed orders. Because UseForeColor is False, only the back
			' colour takes effect.
			With scAuftragGeändert
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.DeepSkyBlue
				.Appearance.Options.UseForeColor = False
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = True
				.Column = gvPlantafel.Columns.Item("Geändert")
				.Condition = FormatConditionEnum.Equal
				.Value1 = True
			End With

			' Green marks weeks after next week, blue next week, yellow the current week KW and
			' red weeks before KW. Each Wunsch and Liefer pair applies the same test to WunschKW
			' and LieferKW.
			With scGrünWunsch
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Green

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("WunschKW")
				.Condition = FormatConditionEnum.Greater
				' Next week in the form of KW, so the last week of a year is followed by week 01 of
				' the next year.
				.Value1 = Database.DBKW(Today.AddDays(7)).Insert(4, ".")
			End With

			With scGrünLiefer
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Green

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("LieferKW")
				.Condition = FormatConditionEnum.Greater
				.Value1 = Database.DBKW(Today.AddDays(7)).Insert(4, ".")
			End With
			With scGrünLieferT
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Green

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("Liefertermin")
				.Condition = FormatConditionEnum.Greater
				' The first term is this week's Monday, because (DayOfWeek + 6) Mod 7 counts the
				' days since Monday. On a Wednesday, (3 + 6) Mod 7 = 2 steps back two days; on a
				' Sunday, 6 steps back six. Adding 6, 1 and 6 days gives next week's Sunday, so
				' green means a date after that Sunday.
				.Value1 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(6).AddDays(1).AddDays(6)
			End With

			With scBlauWunsch
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Blue

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("WunschKW")
				.Condition = FormatConditionEnum.Equal
				.Value1 = Database.DBKW(Today.AddDays(7)).Insert(4, ".")
			End With

			With scBlauLiefer
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Blue

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("LieferKW")
				.Condition = FormatConditionEnum.Equal
				.Value1 = Database.DBKW(Today.AddDays(7)).Insert(4, ".")
			End With
			With scBlauLieferT
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Blue

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("Liefertermin")
				.Condition = FormatConditionEnum.Between
				' With this week's Monday as day 0, the range runs from day 6 (this Sunday) to day
				' 14 (the Monday after next).
				.Value1 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(6)
				.Value2 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(6).AddDays(1).AddDays(7)
			End With

			With scGelbWunsch
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Yellow

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.Black
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("WunschKW")
				.Condition = FormatConditionEnum.Equal
				' Yellow and red compare with KW, while green and blue compare with a value built
				' from DBKW. KW and that value must therefore be in the same form for the four
				' colours to split the weeks without gaps.
				.Value1 = KW
			End With

			With scGelbLiefer
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Yellow

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.Black
				.ApplyToRow = False


				.Column = gvPlantafel.Columns.Item("LieferKW")
				.Condition = FormatConditionEnum.Equal
				.Value1 = KW
			End With

			With scGelbLieferT
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Yellow

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.Black
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("Liefertermin")
				.Condition = FormatConditionEnum.Between
				' From yesterday to next Monday (day 7 from this Monday). This overlaps the blue
				' range on days 6 and 7, so the colour shown there depends on how the grid
				' resolves several matching conditions and on the add order below.
				.Value1 = Now.Date.AddDays(-1)
				.Value2 = Now.Date.AddDays(((Now.DayOfWeek + 6) Mod 7) * -1).AddDays(7)
			End With

			With scRotWunsch
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Red

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False


				.Column = gvPlantafel.Columns.Item("WunschKW")
				.Condition = FormatConditionEnum.Less
				.Value1 = KW
			End With

			With scRotLiefer
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Red

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False


				.Column = gvPlantafel.Columns.Item("LieferKW")
				.Condition = FormatConditionEnum.Less
				.Value1 = KW
			End With

			With scRotLieferT
				.Appearance.Options.UseBackColor = True
				.Appearance.BackColor = Drawing.Color.Red

				.Appearance.Options.UseForeColor = True
				.Appearance.ForeColor = Drawing.Color.White
				.ApplyToRow = False

				.Column = gvPlantafel.Columns.Item("Liefertermin")
				.Condition = FormatConditionEnum.Less
				' Any date before today. Yesterday also falls inside the yellow range above.
				.Value1 = Now.Date
			End With

			' Clearing first keeps repeated calls from stacking duplicate conditions on the grid.
			gvPlantafel.FormatConditions.Clear()
			' When enabled, the row highlight is added ahead of all the cell rules.
			If modMain.AnzeigeAuftragGeändert Then gvPlantafel.FormatConditions.Add(scAuftragGeändert)
			gvPlantafel.FormatConditions.Add(scGrünWunsch)
			gvPlantafel.FormatConditions.Add(scGrünLiefer)
			gvPlantafel.FormatConditions.Add(scBlauWunsch)
			gvPlantafel.FormatConditions.Add(scBlauLiefer)
			gvPlantafel.FormatConditions.Add(scGelbWunsch)
			gvPlantafel.FormatConditions.Add(scGelbLiefer)
			gvPlantafel.FormatConditions.Add(scRotWunsch)
			gvPlantafel.FormatConditions.Add(scRotLiefer)
			gvPlantafel.FormatConditions.Add(scGrünLieferT)
			gvPlantafel.FormatConditions.Add(scBlauLieferT)
			gvPlantafel.FormatConditions.Add(scGelbLieferT)
			gvPlantafel.FormatConditions.Add(scRotLieferT)

			' The legend labels take the Wunsch colours, which equal the Liefer and LieferT
			' colours of the same name.
			lblGrün.BackColor = scGrünWunsch.Appearance.BackColor
			lblGrün.ForeColor = scGrünWunsch.Appearance.ForeColor
			lblBlau.BackColor = scBlauWunsch.Appearance.BackColor
			lblBlau.ForeColor = scBlauWunsch.Appearance.ForeColor
			lblGelb.BackColor = scGelbWunsch.Appearance.BackColor
			lblGelb.ForeColor = scGelbWunsch.Appearance.ForeColor
			lblRot.BackColor = scRotWunsch.Appearance.BackColor
			lblRot.ForeColor = scRotWunsch.Appearance.ForeColor

			Return True
		Catch ex As Exception
			' If the failure happens before the Clear, the grid keeps its previous rules, and the
			' caller only sees False.
			WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
			Return False
		End Try
	End Function


	''' <summary>
	''' Adds one column to DataTable unless MitDatatable is False. Only when DataTable matches
	''' dtSheme by hash code does it also append a visible column to GridView.
	''' </summary>
	Private Function ColumnAdd(ByRef DataTable As DataTable, ByRef GridView As GridView,
						   Optional Caption As String = Nothing,
						   Optional Editable As Boolean = False,
						   Optional FieldName As String = Nothing,
						   Optional ColumnName As String = Nothing,
						   Optional ColumnType As Type = Nothing,
						   Optional ColumnEdit As RepositoryItem = Nothing,
						   Optional LongToolTip As String = Nothing,
						   Optional MitDatatable As Boolean = True,
						   Optional Abteilung As Boolean = False) As Boolean
		Try
			If MitDatatable Then
				Dim dc As New DataColumn
				' Without a Caption, the name is Col plus the column count before adding, so the
				' first unnamed column becomes Col0.
				If Caption IsNot Nothing Then dc.Caption = Caption Else dc.Caption = "Col" & DataTable.Columns.Count.ToString
				If ColumnName IsNot Nothing Then dc.ColumnName = ColumnName Else dc.ColumnName = dc.Caption
				If ColumnType IsNot Nothing Then dc.DataType = ColumnType
				DataTable.Columns.Add(dc)

			End If


			' Tables whose hash code differs from dtSheme's get only the DataColumn and no grid
			' column.
			If DataTable.GetHashCode = dtSheme.GetHashCode Then
				Dim gc As New GridColumn
				If Caption IsNot Nothing Then
					' With a LongToolTip, the header shows at most the first 15 characters of
					' Caption, trimmed. A 20-character caption keeps characters 1 to 15, and the
					' full LongToolTip becomes the tooltip.
					If LongToolTip IsNot Nothing Then gc.Caption = Mid(Caption, 1, 15).Trim Else gc.Caption = Caption
				Else
					' This counts grid columns, not table columns, so the default can differ from
					' the DataColumn's Col name.
					gc.Caption = "Col" & GridView.Columns.Count.ToString
				End If

				If LongToolTip IsNot Nothing Then gc.ToolTip = LongToolTip Else gc.ToolTip = gc.Caption

				gc.OptionsColumn.AllowEdit = Editable

				' FieldName and Name fall back from the explicit value to LongToolTip, then to the
				' possibly shortened caption. The grid binds by FieldName, so this must equal a
				' DataColumn name for data to appear.
				If FieldName IsNot Nothing Then gc.FieldName = FieldName Else If LongToolTip IsNot Nothing Then gc.FieldName = LongToolTip Else gc.FieldName = gc.Caption
				If ColumnName IsNot Nothing Then gc.Name = ColumnName Else If LongToolTip IsNot Nothing Then gc.Name = LongToolTip Else gc.Name = gc.Caption
				If ColumnEdit IsNot Nothing Then gc.ColumnEdit = ColumnEdit
				' Columns tagged this way can be told apart from the rest through their Tag.
				If Abteilung Then gc.Tag = "Abteilung"

				gc.Visible = True
				' Count is read before Add, so the new column goes after all existing ones.
				gc.VisibleIndex = GridView.Columns.Count
				gc.OptionsColumn.ShowInCustomizationForm = gc.Visible

				' With Vertical.Use, header text is aligned to the left and bottom.
				If Vertical.Use Then
					gc.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near
					gc.AppearanceHeader.TextOptions.VAlignment = VertAlignment.Bottom
					gc.AppearanceHeader.Options.UseTextOptions = True
				End If

				GridView.Columns.Add(gc)
			End If

			Return True
		Catch ex As Exception
			WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
			Return False
		End Try
	End Function
#End Region

End Class
