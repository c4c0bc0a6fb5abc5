' Shared helpers that turn an element's installation text into short code letters for Excel report
' columns, and decide whether an element belongs in a report. Text matching is case-insensitive
' substring search.
Imports ElectricalOMCommon

Partial Public Class ReportFromExcel
	Inherits Form

#Region "Variables"
#End Region


	Public Shared Function [Installation_method_note_flat_trefoil](ByVal [element] As [ElectricalOMCommon].[element]) As String
		Dim method As String = element.getMethodDescription()

		If Not method Is Nothing Then
			method = method.ToLower()
			' "flat" is tested first, so a description containing both words gives "F".
			If method.Contains("flat") Then
				Return "F"
			ElseIf method.Contains("tref") Then
				Return "T"
			End If
		End If
		Return ""
	End Function
	Public Shared Function HL_CPCTYPE(ByVal element As ElectricalOMCommon.element) As String
		If TypeOf element Is db AndAlso CType(element, db).HideConductor Then
			Return ""
		End If
		Dim sInstallation As String = element.CPC_Installation.ToLower()
		Dim Armour As Boolean = False
		Dim Integrated_Core As Boolean = False
		Dim Separate As Boolean = False
		If sInstallation.Contains("armour") Then
			Armour = True
		End If
		If sInstallation.Contains("integ") OrElse sInstallation.Contains("core") Then
			Integrated_Core = True
		End If
		If sInstallation.Contains("separ") Then
			Separate = True
		End If
		' Combinations are tested from the most flags down. For example, "armour with separate
		' cpc" gives "A+S", while integrated core plus separate without armour gives only "S".
		If Armour AndAlso Integrated_Core AndAlso Separate Then
			Return "A+C+S"
		ElseIf Armour AndAlso Separate Then
			Return "A+S"
		ElseIf Armour AndAlso Integrated_Core Then
			Return "A+C"
		ElseIf Armour Then
			Return "A"
		ElseIf Separate Then
			Return "S"
		ElseIf Integrated_Core Then
			Return "C"
		Else
			Return ""
		End If
	End Function
	Public Shared Function CheckElement(ByVal _main As main, ByVal el As element, ByVal report_type As EnumExcelTemplateType) As Boolean
		' AndAlso short-circuits, so the cast to db runs only for conditional nodes in
		' cable-schedule reports when the project excludes trunking sections.
		If report_type = EnumExcelTemplateType.HL_CBL_SCHEDULES AndAlso _main.ProjectData.ExcludeBTSectionsFromCableSchedules AndAlso el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Conditional_Node AndAlso CType(el, db).BusBarTrunkingSection Then
			Return False
		Else
			Return True
		End If
	End Function
End Class
