' Holds, as one shared table, pairs of emergency lighting checklist wordings: an earlier phrasing
' of each item beside its revised phrasing, with most revisions changing only a few words, a
' standard reference, or punctuation.
Partial Public Class UKFormsShares
    ''' <summary>
    ''' A 21 by 2 array in which row i pairs one item: (i, 0) is the earlier wording and (i, 1) is
    ''' the reworded text, so GetLength(0) is 21 and GetLength(1) is 2. For example, (7, 0) "At
    ''' intersections of corridors" maps to (7, 1) "At intersection of corridors". Several pairs
    ''' differ by a single letter, word or full stop, so comparing against column 0 with ordinary
    ''' string equality only finds a row when the text is exactly the same, including case, spacing
    ''' and punctuation. Shared gives one copy for the whole type. ReadOnly stops the field being
    ''' reassigned, but the array's elements can still be overwritten.
    ''' </summary>
    Private Shared ReadOnly _el_reworded_2025 As String(,) = {
        {"Are the emergency exit signs and arrow directions correct and the locations of other safety signs to be illuminated under emergency conditions identified?",
         "Are the emergency exit signs and escape route direction signs correct and the locations of other safety signs to be illuminated under emergency conditions identified?"},
        {"Is there illumination from at least two luminaires in each compartment?", "Is there illumination from at least two luminaires in each section of the escape route?"},
        {"Are additional luminaires located to cover toilets, lifts, plant rooms etc?", "Are additional luminaires located to cover toilets facilities, lifts, plant rooms, etc.?"},
        {"If an automatic system is installed, does it conform to IEC 62034?", "If an automatic test system is installed, does it conform to BS EN 62034?"},
        {"Each room (open area) and escape route has visible light from at least two emergency luminaires",
         "Each room (open area) and escape route has illumination from at least two emergency luminaires"},
        {"At each exit door intended to be used in an emergency", "Near each exit door intended to be used in an emergency"},
        {"Near stairs so each tread receives direct light", "Near stairs so that each flight of stairs receives direct light"},
        {"At intersections of corridors", "At intersection of corridors"},
        {"Near to each final exit and outside the building to a place of safety", "Near to each final exit and outside the building to a place of ultimate safety"},
        {"Near each first aid post", "Near each first aid post so that at least 5 lx vertical illuminance is provided at the first aid box"},
        {"Near each piece of fire-fighting equipment and call point",
         "Near each piece of fire-fighting equipment and call point so that at least 5 lx vertical illuminance is provided at the fire alarm call points, fire-fighting equipment, panel, also escape and rescue plans as defined in BS ISO 23601"},
        {"Near escape equipment provided for disabled people", "Near escape equipment provided for people with disabilities"},
        {"Near refuges and call points, including include two-way communication systems and disabled toilet alarm call position",
         "Near refuges and call points, including two-way communication systems and disabled toilet alarm call position"},
        {"Near manual release controls provided to release electronically locked doors",
         "Near manual release controls provided to release electronically locked doors as recommended in BS 7273-4"},
        {"At least the minimum illuminance provided for escape routes, open areas and high risk task areas",
         "At least the minimum illuminance provided for defined escape routes, open areas and high risk task areas"},
        {"At least the minimum illuminance provided for emergency safety lighting",
         "At least the minimum illuminance provided for emergency local area lighting"},
        {"Luminaires mounted at a suitable height to avoid being located in smoke reservoirs or other likely area of smoke accumulation",
         "Luminaires mounted at a suitable height to avoid being located in the smoke reservoirs or other likely area of smoke accumulation"},
        {"Other safety signs in accordance with BS EN ISO 7010 and BS 5499-4, adequately illuminated and identifiable",
         "Other safety signs in accordance with BS EN ISO 7010 and BS 5499-10, adequately illuminated and identifiable"},
        {"The system has suitable and appropriate testing facilities for the specific use",
         "The system has suitable and appropriate testing facilities for the specific site"},
        {
            "Under test conditions, adequate illumination provided for safe movement on the escape route and the open areas, paths under emergency safety lighting, and operations within high risk task areas (Note: This can be checked by visual inspection and checking that the illumination from the luminaires is not obscured and that minimum design spacings have been met.)",
            "Under test condition, adequate illumination provided for safe movement on the escape route and the open areas, paths under emergency local area lighting, and operations within high risk task areas (Note: This can be checked by visual inspection and checking that the illumination from the luminaires is not obscured and that minimum design spacing have been met.)"},
        {"Original design still valid (Note: If the original design is not available this needs to be recorded as a deviation.)",
         "Original design still valid (Note: If the original design is not available this needs to be recorded as a variation.)"}
    }


End Class
