''' <summary>
''' Loads a per-manufacturer table of cascading values from an XML file into GlobalData.Cascadings
''' and answers reinforced-capacity lookups for an upstream and downstream DeviceIn pair. Init
''' builds, for each "M" element, a dictionary from upstream family ID to a Cascading entry whose
''' Downs map downstream family IDs to a fixed value or to rating ranges. GetReinforcedCapacity
''' checks one pair against this table and shares results through the GlobalData.CascadingsFound
''' cache, which SetCascadingFound fills under a lock. GetReinforcedCapacityMultiLevel walks up the
''' tree from a parent node and combines the values found at supply and db nodes. Init must run
''' before any lookup, and -1 means no value.
''' </summary>
Public Class Cascading
	Public HasRange As Boolean
	Public RangeFrom As Double
	Public RangeTo As Double
	Private _ID As String
	Public Downs As Dictionary(Of String, CascadingValue)
	''' <summary>
	''' Does nothing when the file is missing. Dictionary.Add throws on a repeated "M" key or a
	''' repeated entry ID, so a second call throws if GlobalData.Cascadings still holds the earlier
	''' keys.
	''' </summary>
	Public Shared Sub Init()
		Dim f As String = ElectricalOMCommon.GlobalData.CascadingFile
		If IO.File.Exists(f) Then
			Dim tmpCascadings As XDocument = XDocument.Load(f)
			For Each m As XElement In tmpCascadings.Root.Elements
				Dim mKey As String = m.Attribute("M").Value
				ElectricalOMCommon.GlobalData.Cascadings.Add(mKey, New Dictionary(Of String, Cascading))
				' Maps each extra upstream ID named in OtherUP to the elements that list it. These
				' are handled only after every direct entry of this manufacturer is added, so a
				' direct entry with the same ID keeps its own range.
				Dim ListOtherUP As New Dictionary(Of String, List(Of XElement))
				For Each z As XElement In m.Elements
					ElectricalOMCommon.GlobalData.Cascadings(mKey).Add(z.Attribute("ID").Value, New Cascading(z))
					If z.Attribute("OtherUP") IsNot Nothing Then
						' OtherUP is underscore-separated, e.g. "A_B" registers the element under
						' both A and B.
						For Each IDOtherUP As String In z.Attribute("OtherUP").Value.Split("_")
							If Not ListOtherUP.ContainsKey(IDOtherUP) Then
								ListOtherUP.Add(IDOtherUP, New List(Of XElement))
							End If
							ListOtherUP(IDOtherUP).Add(z)
						Next
					End If
				Next
				For Each UPID As String In ListOtherUP.Keys
					For Each z As XElement In ListOtherUP(UPID)
						' The first element for a new UPID creates the entry with that element's
						' range. Later elements only merge in downstream IDs that are not already
						' present, so the first value for an ID wins.
						If Not ElectricalOMCommon.GlobalData.Cascadings(mKey).ContainsKey(UPID) Then
							ElectricalOMCommon.GlobalData.Cascadings(mKey).Add(UPID, New Cascading(z, UPID))
						Else
							Dim OldValue As Cascading = ElectricalOMCommon.GlobalData.Cascadings(mKey).Item(UPID)
							For Each x As XElement In z.Elements
								If Not OldValue.Downs.ContainsKey(x.Attribute("ID").Value) Then
									OldValue.Downs.Add(x.Attribute("ID").Value, New CascadingValue(x))
								End If
							Next
						End If
					Next
				Next
			Next
		End If
	End Sub
	''' <summary>
	''' Returns -1 when nothing applies, and node types other than supply and db are skipped. A
	''' supply stops the walk when EAC protection is off. When it is on, the supply returns its
	''' value if that value beats the running maximum, and otherwise stops the walk. A db with way
	''' rules and a positive _Icu returns that Icu at once. Otherwise the db's incomer device
	''' (skipped when forIncomer) and CPD device can each raise the maximum, and the walk continues.
	''' Each value is capped by a positive Icu415, e.g. 25 with Icu415 20 gives 20.
	''' </summary>
	Public Shared Function GetReinforcedCapacityMultiLevel(Parent As ElectricalOMCommon.Tree.TreeNode, downID As DeviceIn, forIncomer As Boolean) As Double
		Dim pr As ElectricalOMCommon.Tree.TreeNode = Parent
		Dim MaxValue As Double = -1
		Dim CasValue As Double
		Do While pr IsNot Nothing
			If TypeOf pr Is supply Then
				Dim upsipply As supply = CType(pr, supply)
				If Not upsipply.UseEACProtection Then
					Exit Do
				Else
					CasValue = GetReinforcedCapacity(upsipply.EACProtectionDeviceIn, downID)
					If CasValue > maxValue Then
						Dim tIcu = upsipply.EACProtectionDeviceIn.Icu415
						If tIcu > 0 Then
							Return Math.Min(CasValue, tIcu)
						Else
							Return CasValue
						End If
					Else
						Exit Do
					End If
				End If
			ElseIf TypeOf pr Is db Then
				Dim d As db = CType(pr, db)
				If d.EnableWayRules AndAlso d._PredefWays._Icu > 0 Then
					Return d._PredefWays._Icu
				Else
					If Not forIncomer AndAlso d.useIncomerSC Then
						CasValue = GetReinforcedCapacity(d.DeviceInIncomerSC, downID)
						If CasValue > maxValue Then
							Dim tIcu = d.DeviceInIncomerSC.Icu415
							If tIcu > 0 Then
								maxValue = Math.Min(CasValue, tIcu)
							Else
								maxValue = CasValue
							End If
						End If
					End If
					If d.useCPD Then
						CasValue = GetReinforcedCapacity(d.DeviceInSC, downID)
						If CasValue > maxValue Then
							Dim tIcu = d.DeviceInSC.Icu415
							If tIcu > 0 Then
								maxValue = Math.Min(CasValue, tIcu)
							Else
								maxValue = CasValue
							End If
						End If
					End If
				End If
			End If
			pr = pr.Parent
		Loop
		Return maxValue
	End Function
	Public Shared Function GetReinforcedCapacity(UpID As DeviceIn, downID As DeviceIn) As Double
		' Upstream rating must be strictly greater, e.g. 100 over 100 returns -1.
		If Not UpID.CanHaveCascading OrElse Not downID.CanHaveCascading OrElse Not (UpID.Rating > downID.Rating) Then
			Return -1
		Else
			' Only table hits are cached, so pairs that give -1 are searched again on every call.
			SyncLock GlobalData.CascadingsFound
				If GlobalData.CascadingsFound.ContainsKey(UpID.Id) AndAlso GlobalData.CascadingsFound(UpID.Id).ContainsKey(downID.Id) Then
					Return GlobalData.CascadingsFound(UpID.Id).Item(downID.Id)
				End If
			End SyncLock
			' Both devices must share one manufacturer key, and that manufacturer must have a
			' loaded table.
			If UpID.DeviceFamelyParent.DeviceType.ManufactureKey = downID.DeviceFamelyParent.DeviceType.ManufactureKey AndAlso ElectricalOMCommon.GlobalData.Cascadings.ContainsKey(UpID.DeviceFamelyParent.DeviceType.ManufactureKey) Then
				Dim ml As String = UpID.DeviceFamelyParent.DeviceType.ManufactureKey
				If ElectricalOMCommon.GlobalData.Cascadings(ml).ContainsKey(UpID.DeviceFamelyKey) _
					AndAlso ElectricalOMCommon.GlobalData.Cascadings(ml)(UpID.DeviceFamelyKey).Downs.ContainsKey(downID.DeviceFamelyKey) Then
					Dim cp As Cascading = ElectricalOMCommon.GlobalData.Cascadings(ml)(UpID.DeviceFamelyKey)
					' The upstream range is inclusive at both ends, e.g. F=100 and T=250 accept a
					' rating of 250.
					If Not cp.HasRange OrElse (UpID.Rating >= cp.RangeFrom AndAlso UpID.Rating <= cp.RangeTo) Then

						Dim downValue As Cascading.CascadingValue = ElectricalOMCommon.GlobalData.Cascadings(ml)(UpID.DeviceFamelyKey).Downs.Item(downID.DeviceFamelyKey)
						If downValue.HasRange Then
							' A single range applies whatever the downstream rating is. With
							' several ranges, the first one containing the rating (inclusive)
							' wins, and if none matches the result is -1.
							For Each cvr As CascadingValue.CascadingValueRange In downValue.CascadingValueRanges
								If downValue.CascadingValueRanges.Count = 1 OrElse (downID.Rating >= cvr.RangeFrom AndAlso downID.Rating <= cvr.RangeTo) Then
									Dim val As Double = cvr.Value
									SetCascadingFound(UpID, downID, val)
									Return val
								End If
							Next

						Else
							Dim val As Double = downValue.Value
							SetCascadingFound(UpID, downID, val)
							Return val
						End If
					End If
				End If
			End If
			Return -1
		End If
	End Function
	''' <summary>
	''' Keeps the first value stored for a pair and ignores later ones. It locks the same object as
	''' the cache read in GetReinforcedCapacity.
	''' </summary>
	Public Shared Sub SetCascadingFound(up As DeviceIn, down As DeviceIn, value As Double)
		SyncLock GlobalData.CascadingsFound
			If Not GlobalData.CascadingsFound.ContainsKey(up.Id) Then
				GlobalData.CascadingsFound.Add(up.Id, New Dictionary(Of String, Double))
			End If
			If Not GlobalData.CascadingsFound.Item(up.Id).ContainsKey(down.Id) Then
				GlobalData.CascadingsFound.Item(up.Id).Add(down.Id, value)
			End If
		End SyncLock
	End Sub
	''' <summary>
	''' ForceID replaces the element's ID, which lets Init register one element under an OtherUP ID.
	''' A range is set only when both F and T are present. Repeated child IDs throw in Downs.Add.
	''' </summary>
	Sub New(X As XElement, Optional ForceID As String = Nothing)
		_ID = X.Attribute("ID").Value
		If ForceID IsNot Nothing Then
			_ID = ForceID
		End If
		If X.Attribute("F") IsNot Nothing AndAlso X.Attribute("T") IsNot Nothing Then
			HasRange = True
			RangeFrom = X.Attribute("F").Value
			RangeTo = X.Attribute("T").Value
		End If
		Downs = New Dictionary(Of String, CascadingValue)
		For Each x1 As XElement In X.Elements
			Downs.Add(x1.Attribute("ID").Value, New CascadingValue(x1))
		Next
	End Sub
	Public Class CascadingValue
		Public HasRange As Boolean
		Public Value As Double
		Private _ID As String
		Public CascadingValueRanges As List(Of CascadingValueRange)
		Sub New(x As XElement)
			_ID = x.Attribute("ID").Value
			' When R is true, Value stays 0 and the ranges list is filled. When R is false, the
			' list stays Nothing and V must exist.
			HasRange = CBool(x.Attribute("R").Value)
			If HasRange Then
				CascadingValueRanges = New List(Of CascadingValueRange)
				For Each x2 As XElement In x.Elements
					CascadingValueRanges.Add(New CascadingValueRange(x2))
				Next
			Else
				Value = CDbl(x.Attribute("V").Value)
			End If
		End Sub
		Public Class CascadingValueRange
			Public RangeFrom As Double
			Public RangeTo As Double
			Public Value As Double
			''' <summary>
			''' V, F and T are all required; a missing attribute makes .Value throw.
			''' </summary>
			Sub New(x As XElement)
				Value = CDbl(x.Attribute("V").Value)
				RangeFrom = CDbl(x.Attribute("F").Value)
				RangeTo = CDbl(x.Attribute("T").Value)
			End Sub
		End Class
	End Class


End Class
