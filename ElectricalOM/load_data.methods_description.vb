' Builds a fresh catalogue of cable installation methods. The outer Hashtable maps a method code
' to an inner Hashtable of named fields: display wording in two languages for single-core and
' multicore cables, picture keys, table references kept as strings, a Double lamda, and for some
' codes compliance arrays, NEC terminal and insulation lists, or Boolean flags. One reused
' variable fills the entries one after another from literals. The finished outer table is then
' passed to addMethodDescriptionsFleXbus and addMethodDescriptionsASNZS before it is returned.
' Nothing is cached, so each call rebuilds every table and array, and a caller that needs the
' catalogue repeatedly should keep the result.
Partial Module load_data

    ''' <summary>
    ''' Builds a new catalogue of installation methods, keyed by method codes such as "1_1" or
    ''' "NEC_2T". Each value is a separate Hashtable of named fields. Keys without an "m_"
    ''' prefix hold the single-core wording, picture keys and table reference. Keys with the
    ''' "m_" prefix hold the multicore ones. No entry carries every field, and looking up a
    ''' field an entry leaves out returns Nothing, so callers must test for Nothing before
    ''' casting. The outer table and every inner table and array are created on each call, so a
    ''' caller that edits the result changes only its own copy.
    ''' </summary>
    Public Function load_method_description() As Hashtable
        ' One variable is reused for every entry. Each block must begin with "method = New
        ' Hashtable". If that line is dropped, the next methodv.Add stores the previous table
        ' again under a second code, and the first repeated field Add throws
        ' ArgumentException.
        Dim methodv, method As Hashtable
        ' Hashtable does not keep insertion order, so enumerating the result does not return
        ' the codes in the order written here. Anything that lists methods for display must
        ' sort them or pick them by key. The default comparer is case-sensitive, so "nec_1"
        ' does not find "NEC_1".
        methodv = New Hashtable

        ' The first entry sets the field layout that most later entries follow: four single-core
        ' wording keys, the single-core picture keys, four "m_" wording keys, the "m_" picture
        ' keys, then id, m_id, lamda and description_small. A consumer picks the plain key for
        ' single-core cables and the "m_" key for multicore. For example, short_description_en
        ' gives "Clipped direct flat touching" for a single-core cable on 1_1, and
        ' m_short_description_en gives "Clipped direct" for a multicore one.
        method = New Hashtable
        ' The inner table is stored in methodv before its fields are filled. This works
        ' because methodv holds a reference to the same object, so every later method.Add
        ' lands in the stored entry. Codes must be unique across the whole function. A second
        ' Add with an existing code throws ArgumentException, and then no catalogue is
        ' returned at all.
        methodv.Add("1_1", method)
        ' Greek wording sits in the keys without "_en" and English wording in the "_en" keys, so a
        ' language switch chooses between the two keys of a pair. The text is held in string
        ' literals with Greek letters, so the source must be saved in an encoding that keeps them.
        ' Otherwise every Greek description in the catalogue changes silently.
        method.Add("description_method", "Καλώδια στερεωμένα με κλιπς απευθείας πάνω σε μια επιφάνεια εφαπτόμενα σε ομοεπίπεδη διάταξη, απευθείας σε επιφάνεια ή σε απόσταση μικρότερη από 0.3 της διαμέτρου του καλωδίου")
        method.Add("short_description", "Σε επιφάνεια ομοεπίπεδα")
        method.Add("description_method_en", "Cables fixed on (clipped direct), or spaced less than 0.3 x cable diameter from wooden or masonry wall")
        ' The single-core short labels name the layout, while the multicore short labels of this
        ' entry do not. The two long descriptions are word for word the same, so only the short
        ' labels and the pictures show the difference between the cable types for 1_1.
        method.Add("short_description_en", "Clipped direct flat touching")
        ' img1 and img3 are the single-core picture keys, and m_img1 and m_img3 are the
        ' multicore ones. Here the single-core pair differs ("1_1" and "1_2") while the
        ' multicore pair is the same. Other entries set only img3, or no picture key at all,
        ' so code that shows a picture must allow for Nothing.
        method.Add("img1", "1_1")
        ' The picture keys hold short strings such as "1_2", not images. Each slot is read
        ' separately, so for 1_1 a caller asking img1 gets "1_1" and one asking img3 gets "1_2". A
        ' display must state which slot it uses, because the choice changes the picture.
        method.Add("img3", "1_2")
        method.Add("m_description_method", "Καλώδια στερεωμένα με κλιπς απευθείας πάνω σε μια επιφάνεια εφαπτόμενα σε ομοεπίπεδη διάταξη, απευθείας σε επιφάνεια ή σε απόσταση μικρότερη από 0.3 της διαμέτρου του καλωδίου")
        method.Add("m_short_description", "Απευθείας σε επιφάνεια ομοεπίπεδα")
        method.Add("m_description_method_en", "Cables fixed on (clipped direct), or spaced less than 0.3 x cable diameter from wooden or masonry wall")
        method.Add("m_short_description_en", "Clipped direct")
        ' Multicore picture "20" is the same text as this entry's id and m_id. Pictures and
        ' references are separate fields, though, so editing one leaves the other unchanged.
        method.Add("m_img1", "20")
        ' The two multicore slots hold the same value here and in most entries. The entries where
        ' m_img1 and m_img3 differ are 21_1, 22_1 and NEC_11, so code that always reads one slot
        ' gets a different picture for those three codes.
        method.Add("m_img3", "20")
        ' id and m_id are strings, not numbers. Most hold plain digits, but others in this
        ' table read "41/42", "71-IEC", "72-ERA", "310.16", "B.2(6)-UF" and "BTS", so parsing
        ' them as integers fails for those entries. Both ids here are "20", the same as in
        ' 1_2. Several codes share one table reference and differ only in wording, pictures
        ' and lamda.
        method.Add("id", "20")
        ' Reference "20" belongs to both 1_1 and 1_2, so mapping from a reference back to a code
        ' is not one-to-one. A search of the values for m_id "20" matches two entries, and which
        ' one it meets first depends on the Hashtable's enumeration order, not on the order
        ' written here.
        method.Add("m_id", "20")
        ' lamda is stored as a boxed Double, and new entries must keep a Double literal so
        ' code that casts it back keeps working. Outside the NEC entries, flat touching
        ' layouts use 0.09 and trefoil layouts mostly use 0.08, with 1_2 keeping 0.09. Spaced
        ' layouts use 0.13, and buried or ducted entries use 0.08.
        method.Add("lamda", 0.09)
        ' description_small is the one field that every entry in this function sets. In the
        ' busbar entry it is an empty string rather than absent.
        method.Add("description_small", "Clipped direct")

        ' Creating a new table only moves the variable. The previous table stays reachable through
        ' its key in methodv, so nothing written for 1_1 is lost when filling 1_2 begins.
        method = New Hashtable
        ' Same table reference and long wording as 1_1. Only the short labels, the pictures
        ' and the layout differ, and lamda stays at 0.09.
        methodv.Add("1_2", method)
        ' The long descriptions repeat 1_1 word for word. The trefoil layout shows only in
        ' short_description, short_description_en and the pictures, so a screen that shows
        ' description_method alone cannot tell 1_1 from 1_2.
        method.Add("description_method", "Καλώδια στερεωμένα με κλιπς απευθείας πάνω σε μια επιφάνεια εφαπτόμενα σε ομοεπίπεδη διάταξη, απευθείας σε επιφάνεια ή σε απόσταση μικρότερη από 0.3 της διαμέτρου του καλωδίου")
        method.Add("short_description", "Απευθείας σε επιφάνεια τριγωνικά")
        method.Add("description_method_en", "Cables fixed on (clipped direct), or spaced less than 0.3 x cable diameter from wooden or masonry wall")
        method.Add("short_description_en", "Clipped direct trefoil")
        ' Both single-core slots hold "1_3". The entry for code 1_2 therefore shows picture "1_3",
        ' while picture "1_2" belongs to 1_1's img3. Picture keys and method codes are separate
        ' name spaces, so passing a method code where a picture key is expected shows another
        ' layout's drawing.
        method.Add("img3", "1_3")
        method.Add("img1", "1_3")
        method.Add("m_description_method", "Καλώδια στερεωμένα με κλιπς απευθείας πάνω σε μια επιφάνεια εφαπτόμενα σε ομοεπίπεδη διάταξη, απευθείας σε επιφάνεια ή σε απόσταση μικρότερη από 0.3 της διαμέτρου του καλωδίου")
        method.Add("m_short_description", "Απευθείας σε επιφάνεια")
        method.Add("m_description_method_en", "Cables fixed on (clipped direct), or spaced less than 0.3 x cable diameter from wooden or masonry wall")
        method.Add("m_short_description_en", "Clipped direct")
        method.Add("m_img3", "20")
        method.Add("m_img1", "20")
        method.Add("id", "20")
        method.Add("m_id", "20")
        ' lamda is set on every entry this function writes, like description_small, so
        ' CDbl(entry("lamda")) returns a value for any code listed here. If an entry did lack the
        ' key, CDbl would give 0 rather than throw, because VB converts Nothing to 0. Layout pairs
        ' where trefoil lowers the value are 1_4/1_5, 1_8/1_9, 11_1/11_2, 11_4/11_5, 11_6/11_7,
        ' 11_8/11_9 and 11_10/11_11.
        method.Add("lamda", 0.09)
        method.Add("description_small", "Clipped direct")

        method = New Hashtable
        ' Codes within a group are not contiguous (this group goes 1_2, then 1_4, and later
        ' 1_9 is followed by 3_1). Code that builds keys by counting up the suffix will hit
        ' Nothing.
        methodv.Add("1_4", method)
        ' The single-core long text names the flat-touching layout, but m_description_method and
        ' m_description_method_en name only the tray. 1_5 copies these multicore texts word for
        ' word, and 11_1 and 11_2 share a matching pair for perforated tray, so multicore wording
        ' is the same for each touching layout of a tray type.
        method.Add("description_method", "Καλώδια πάνω σε αδιάτρητη οριζόντια ή κάθετη σχάρα εφαπτόμενα σε ομοεπίπεδη διάταξη")
        method.Add("short_description", "Σε αδιάτρητη σχάρα ομοεπίπεδα")
        method.Add("description_method_en", "Cables on an unperforated cable tray running horizontally or vertically flat touching")
        method.Add("short_description_en", "On an unperforated cable tray flat touching")
        ' Here the single-core and multicore pictures differ only by a trailing "m" ("1_29"
        ' and "1_29m"). That naming holds for many entries but not all: 4_2 uses "4_5" for
        ' both, and 8_2 uses two separate keys.
        method.Add("img1", "1_29")
        method.Add("img3", "1_29")
        method.Add("m_description_method", "Καλώδια πάνω σε αδιάτρητη οριζόντια ή κάθετη σχάρα")
        method.Add("m_short_description", "Σε αδιάτρητη σχάρα")

        method.Add("m_description_method_en", "Cables on an unperforated cable tray running horizontally or vertically")
        method.Add("m_short_description_en", "On an unperforated cable tray")

        method.Add("m_img1", "1_29m")
        method.Add("m_img3", "1_29m")

        ' "30" is the reference for both 1_4 and 1_5. A search by id finds two codes, and only the
        ' short labels, pictures and lamda (0.09 against 0.08) separate them.
        method.Add("id", "30")
        method.Add("m_id", "30")
        method.Add("lamda", 0.09)
        method.Add("description_small", "Cable tray unperforated")

        method = New Hashtable
        ' Trefoil variant of 1_4. Only img3 and m_img3 are set, so a request for img1 or
        ' m_img1 on this code returns Nothing. lamda is 0.08 against 0.09 for the flat
        ' version, while id and m_id stay "30".
        methodv.Add("1_5", method)
        ' All four single-core wording keys of 1_5 name the trefoil layout, while its multicore
        ' wording repeats 1_4. A multicore cable gets the same text whichever of the two codes is
        ' chosen, and only lamda and the picture differ.
        method.Add("description_method", "Καλώδια πάνω σε αδιάτρητη οριζόντια ή κάθετη σχάρα εφαπτόμενα σε τριγωνική διάταξη")
        method.Add("short_description", "Σε αδιάτρητη σχάρα τριγωνικά")
        method.Add("description_method_en", "Cables on an unperforated cable tray running horizontally or vertically trefoil")
        method.Add("short_description_en", "On an unperforated cable tray trefoil")

        method.Add("img3", "1_31")
        method.Add("m_description_method", "Καλώδια πάνω σε αδιάτρητη οριζόντια ή κάθετη σχάρα")
        method.Add("m_short_description", "Σε αδιάτρητη σχάρα")

        method.Add("m_description_method_en", "Cables on an unperforated cable tray running horizontally or vertically")
        method.Add("m_short_description_en", "On an unperforated cable tray")

        method.Add("m_img3", "1_31")

        method.Add("id", "30")
        method.Add("m_id", "30")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Cable tray unperforated")

        method = New Hashtable
        methodv.Add("1_6", method)
        ' This entry and 1_7 differ only in wording, pictures and ids ("57" and "58"). Both
        ' carry the embedded flag and the same compliance lists.
        method.Add("description_method", "Καλώδια χωσμένα απευθείας μέσα στην τοιχοποιία χωρίς μηχανική προστασία")
        method.Add("short_description", "Χωσμένα στην τοιχοποιία χωρίς μηχανική προστασία")
        ' The English text gives the masonry limit "not greater than 2 K.m/W" as prose only. No
        ' field in the entry holds that number, so nothing that reads the table can compare a
        ' resistivity against it.
        method.Add("description_method_en", "Cables direct in masonry having a thermal resistivity not greater than 2 K.m/W without added mechanical protection (e.g. capping)")
        method.Add("short_description_en", "Direct in masonry without added mechanical protection")

        method.Add("img1", "1_32")
        method.Add("img3", "1_32")

        method.Add("m_description_method", "Καλώδια χωσμένα απευθείας μέσα στην τοιχοποιία χωρίς μηχανική προστασία")
        method.Add("m_short_description", "Χωσμένα στην τοιχοποιία χωρίς μηχανική προστασία")

        method.Add("m_description_method_en", "Cables direct in masonry having a thermal resistivity not greater than 2 K.m/W without added mechanical protection (e.g. capping)")
        method.Add("m_short_description_en", "Direct in masonry without added mechanical protection")

        method.Add("m_img1", "1_32m")
        method.Add("m_img3", "1_32m")

        ' comply holds an array of InstallationMethodComplyEnum values, and comply_IEC holds a
        ' separate array for the IEC set. Most entries have neither key. Wall, masonry and
        ' insulation entries list R_522_6_202, R_522_6_203 and R_522_6_204. The ceiling-void
        ' and plasterboard entries list R_522_6_201 and R_522_6_204.
        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_202, InstallationMethodComplyEnum.R_522_6_203, InstallationMethodComplyEnum.R_522_6_204})
        ' comply_IEC is stored as a one-element array rather than a single enum value, so it is
        ' read the same way as comply. DirectCast(entry("comply_IEC"),
        ' InstallationMethodComplyEnum()) works here and returns Nothing for codes without the
        ' key. A For Each over that Nothing throws NullReferenceException, so the result must be
        ' tested before the loop.
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        ' Both references read "57", and 1_7 uses "58" the same way. No other code here uses
        ' either value, so each of these two masonry entries can be found from its id alone.
        method.Add("id", "57")
        method.Add("m_id", "57")
        ' embedded is set to True only here and in 1_7. Every other entry leaves the key out,
        ' so a reader sees Nothing rather than False.
        method.Add("embedded", True)

        method.Add("lamda", 0.09)

        ' 1_6 and 1_7 share description_small "Direct in masonry". The compact label does not show
        ' whether mechanical protection was added; only the longer texts and the ids "57" and "58"
        ' do.
        method.Add("description_small", "Direct in masonry")

        method = New Hashtable
        methodv.Add("1_7", method)
        ' Same fields as 1_6 apart from the "with added mechanical protection" wording, the
        ' pictures and the ids.
        method.Add("description_method", "Καλώδια χωσμένα απευθείας μέσα στην τοιχοποιία με μηχανική προστασία")
        method.Add("short_description", "Χωσμένα στην τοιχοποιία με μηχανική προστασία")

        method.Add("description_method_en", "Cables direct in masonry having a thermal resistivity not greater than 2 K.m/W with added mechanical protection (e.g. capping)")
        method.Add("short_description_en", "Direct in masonry with added mechanical protection")

        ' The pictures follow the trailing-"m" pattern, "1_34" and "1_34m", against "1_32" and
        ' "1_32m" for 1_6. The two masonry variants therefore differ in pictures as well as in
        ' wording and ids.
        method.Add("img1", "1_34")
        method.Add("img3", "1_34")
        method.Add("m_description_method", "Καλώδια χωσμένα απευθείας μέσα στην τοιχοποιία με μηχανική προστασία")
        method.Add("m_short_description", "Χωσμένα στην τοιχοποιία με μηχανική προστασία")

        method.Add("m_description_method_en", "Cables direct in masonry having a thermal resistivity not greater than 2 K.m/W with added mechanical protection (e.g. capping)")
        method.Add("m_short_description_en", "Direct in masonry with added mechanical protection")

        method.Add("m_img1", "1_34m")
        method.Add("m_img3", "1_34m")

        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_202, InstallationMethodComplyEnum.R_522_6_203, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        method.Add("id", "58")
        method.Add("m_id", "58")

        ' Because embedded is a boxed Boolean, CBool(entry("embedded")) gives True here. For codes
        ' that leave the key out it gives False, since VB converts Nothing to False. A test with
        ' Is Nothing is needed only when a missing key must be told apart from an explicit False,
        ' which this function never stores.
        method.Add("embedded", True)

        method.Add("lamda", 0.09)

        method.Add("description_small", "Direct in masonry")

        method = New Hashtable
        methodv.Add("1_8", method)
        ' The Greek and English texts carry a note that ambient temperature may run higher
        ' than standard for this method. No field in the table stores that, so the note exists
        ' only as description text.
        method.Add("description_method", "Καλώδια στερεωμένα κάτω από το ταβάνι οριζόντια (Με αυτήν τη μέθοδο εγκατάστασης ενδέχεται να εμφανιστούν θερμοκρασίες περιβάλλοντος υψηλότερες από τις τυπικές)")
        method.Add("short_description", "Στερεωμένα κάτω από το ταβάνι οριζόντια")

        ' The English short label "Under ceiling flat touching" drops the ambient-temperature
        ' remark carried by description_method_en. A screen that shows only short labels therefore
        ' loses the remark.
        method.Add("description_method_en", "Cables fixed directly under a wooden or masonry ceiling flat touching (Higher than standard ambient temperatures may occur with this installation method)")
        method.Add("short_description_en", "Under ceiling flat touching")

        method.Add("img1", "1_36")
        method.Add("img3", "1_36")

        method.Add("m_description_method", "Καλώδια στερεωμένα κάτω από το ταβάνι (Με αυτήν τη μέθοδο εγκατάστασης ενδέχεται να εμφανιστούν θερμοκρασίες περιβάλλοντος υψηλότερες από τις τυπικές)")
        method.Add("m_short_description", "Στερεωμένα κάτω από το ταβάνι")

        method.Add("m_description_method_en", "Cables fixed directly under a wooden or masonry ceiling (Higher than standard ambient temperatures may occur with this installation method)")
        method.Add("m_short_description_en", "Under ceiling")

        method.Add("m_img1", "1_36m")
        method.Add("m_img3", "1_36m")
        ' 1_8 and 1_9 share "21" for both references, so under-ceiling mounting is one table
        ' reference split by layout: lamda is 0.09 for flat and 0.08 for trefoil. The
        ' spaced-from-ceiling pair 11_10 and 11_11 uses the next reference, "22".
        method.Add("id", "21")
        method.Add("m_id", "21")
        method.Add("lamda", 0.09)
        method.Add("description_small", "Under ceiling")

        ' 1_9 sets id and m_id but no multicore wording or pictures. Multicore lookups other
        ' than m_id return Nothing for this code.
        method = New Hashtable

        methodv.Add("1_9", method)

        method.Add("description_method", "Καλώδια στερεωμένα κάτω από το ταβάνι τριγωνικά (Με αυτήν τη μέθοδο εγκατάστασης ενδέχεται να εμφανιστούν θερμοκρασίες περιβάλλοντος υψηλότερες από τις τυπικές)")
        method.Add("short_description", "Στερεωμένα κάτω από το ταβάνι τριγωνικά")

        method.Add("description_method_en", "Cables fixed directly under a wooden or masonry ceiling trefoil (Higher than standard ambient temperatures may occur with this installation method)")
        method.Add("short_description_en", "Under ceiling trefoil")

        ' Only single-core pictures are stored, both "1_38". A display that reads m_img1 for a
        ' multicore cable on 1_9 gets Nothing. Falling back to img1 would show "1_38", the
        ' single-core drawing.
        method.Add("img1", "1_38")
        method.Add("img3", "1_38")
        method.Add("id", "21")
        method.Add("m_id", "21")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Under ceiling")
        '3 trays  -----------------------------------------------------------------------------------------------------------

        method = New Hashtable
        ' 3_1 has no picture keys, and no 3_2 code exists. 5_1 repeats this entry field for
        ' field under a separate code, so an edit here does not reach 5_1.
        methodv.Add("3_1", method)
        method.Add("description_method", "Καλώδια κλεισμένα σε σωλήνες πάνω σε τοίχο")
        method.Add("short_description", "Σε σωλήνα πάνω σε τοίχο ή σε ταβάνι")
        ' Both English texts give the spacing limit as "0.3 x conduit diameter". As with the "0.3
        ' x cable diameter" of 1_1, that limit exists only as text and no field holds it.
        method.Add("description_method_en", "Non-sheathed cables in conduit on a wooden or masonry wall or spaced less than 0.3 x conduit diameter from it")
        method.Add("short_description_en", "In conduit on a wall")

        method.Add("m_description_method", "Καλώδια κλεισμένα σε σωλήνες πάνω σε τοίχο ή σε ταβάνι")
        method.Add("m_short_description", "Σε σωλήνα πάνω σε τοίχο")

        method.Add("m_description_method_en", "Multicore cables in conduit on a wooden or masonry wall or spaced less than 0.3 x conduit diameter from it")
        method.Add("m_short_description_en", "In conduit on a wall")

        method.Add("id", "4")
        ' Single-core and multicore references differ here ("4" and "5"). A caller must read
        ' the one that matches the cable type, because the two are not interchangeable.
        method.Add("m_id", "5")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In conduit")

        method = New Hashtable
        ' 3_3 uses the same text for the single-core and multicore wording. Only the pictures
        ' differ, through the trailing "m".
        methodv.Add("3_3", method)
        ' 3_3 uses one text for both cable types in each language and carries neither comply nor
        ' embedded. Reading those keys for a building void returns Nothing, as it does for most
        ' entries.
        method.Add("description_method", "Καλώδια σε κενό χώρο μέσα στο κτίριο")
        method.Add("short_description", "Σε κενό χώρο μέσα στο κτίριο")
        method.Add("description_method_en", "Cables in building void")
        method.Add("short_description_en", "In building void")
        ' Picture "3_7" is the value stored for code 3_3, while code 3_7 uses picture "3_15".
        ' Looking up a picture by method code would show the wrong drawing for every code in group
        ' 3.
        method.Add("img1", "3_7")
        method.Add("img3", "3_7")

        method.Add("m_description_method", "Καλώδια σε κενό χώρο μέσα στο κτίριο")
        method.Add("m_short_description", "Σε κενό χώρο μέσα στο κτίριο")

        method.Add("m_description_method_en", "Cables in building void")
        method.Add("m_short_description_en", "In building void")

        method.Add("m_img1", "3_7m")
        method.Add("m_img3", "3_7m")

        ' Reference "40" appears only in this entry, for both cable types, so a search by id or
        ' m_id finds 3_3 alone.
        method.Add("id", "40")
        method.Add("m_id", "40")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In building void")

        method = New Hashtable
        methodv.Add("3_4", method)
        ' The English single-core text limits itself to non-sheathed or single-core cables, and
        ' the multicore English text drops that qualifier. Both Greek texts are identical. The
        ' cable type is therefore visible in the English wording but not in the Greek.
        method.Add("description_method", "Καλώδια σε σωλήνα σε κενό χώρο μέσα στην τοιχοποιία του κτιρίου")
        method.Add("short_description", "Σε σωλήνα σε κενό χώρο στην τοιχοποιία του κτιρίου")
        method.Add("description_method_en", "Non-sheathed or single-core cables in conduit in a building void in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("short_description_en", "In conduit in a building void in masonry")

        method.Add("img1", "3_9")
        method.Add("img3", "3_9")

        method.Add("m_description_method", "Καλώδια σε σωλήνα σε κενό χώρο μέσα στην τοιχοποιία του κτιρίου")
        method.Add("m_short_description", "Σε σωλήνα σε κενό χώρο στην τοιχοποιία του κτιρίου")

        method.Add("m_description_method_en", "Cables in conduit in a building void in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("m_short_description_en", "In conduit in a building void in masonry")

        method.Add("m_img1", "3_9m")
        method.Add("m_img3", "3_9m")

        ' "41/42" holds two references in one single-core string, while the multicore id is
        ' only "42". Any code that matches or splits on id must allow for the slash. 3_6
        ' ("43/44") and 3_7 ("45/46") follow the same form.
        method.Add("id", "41/42")
        method.Add("m_id", "42")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In conduit")

        method = New Hashtable
        methodv.Add("3_5", method)
        ' Among the void and duct entries 3_3 to 3_7, only 3_5 carries comply and comply_IEC. The
        ' others return Nothing for both keys, even though 3_4, 3_6 and 3_7 also describe masonry.
        method.Add("description_method", "Καλώδια σε κενό στο ταβάνι ή στο πατάρι")
        method.Add("short_description", "Σε κενό στο ταβάνι ή στο πατάρι")
        method.Add("description_method_en", "Cables in a ceiling void or in a suspended floor")
        method.Add("short_description_en", "In a ceiling void or in a suspended floor")
        method.Add("img1", "3_11")
        method.Add("img3", "3_11")

        method.Add("m_description_method", "Καλώδια σε κενό στο ταβάνι ή στο πατάρι")
        method.Add("m_short_description", "Σε κενό στο ταβάνι ή στο πατάρι")

        method.Add("m_description_method_en", "Cables in a ceiling void or in a suspended floor")
        method.Add("m_short_description_en", "In a ceiling void or in a suspended floor")

        method.Add("m_img1", "3_11m")
        method.Add("m_img3", "3_11m")

        ' The ceiling-void entry lists R_522_6_201 and R_522_6_204, not the 202 and 203 items
        ' the wall entries use. Copying the list from a neighbouring entry would change which
        ' rules are checked.
        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_201, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        ' Reference "47" is the same for both cable types. The neighbouring 3_4, 3_6 and 3_7 use a
        ' slash-joined single-core id with a separate multicore number.
        method.Add("id", "47")
        method.Add("m_id", "47")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In a ceiling void")

        method = New Hashtable
        methodv.Add("3_6", method)
        ' 3_6 and 3_7 follow the wording pattern of 3_4 with ducting in place of conduit, and 3_7
        ' drops the building-void part. The slash-form ids step by two from one entry to the next:
        ' "41/42", "43/44", "45/46".
        method.Add("description_method", "Καλώδια σε αγωγούς σε κενό χώρο μέσα στην τοιχοποιία του κτιρίου")
        method.Add("short_description", "Σε αγωγούς σε κενό χώρο στην τοιχοποιία του κτιρίου")
        method.Add("description_method_en", "Non-sheathed or single-core cables in ducting in a building void in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("short_description_en", "In ducting in a building void in masonry")

        method.Add("img1", "3_13")
        method.Add("img3", "3_13")

        method.Add("m_description_method", "Καλώδια σε αγωγούς σε κενό χώρο μέσα στην τοιχοποιία του κτιρίου")
        method.Add("m_short_description", "Σε αγωγούς σε κενό χώρο στην τοιχοποιία του κτιρίου")

        method.Add("m_description_method_en", "Cables in ducting in a building void in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("m_short_description_en", "In ducting in a building void in masonry")

        method.Add("m_img1", "3_13m")
        method.Add("m_img3", "3_13m")

        ' Single-core reference with a slash again ("43/44"). The multicore id is the second
        ' number only.
        method.Add("id", "43/44")
        method.Add("m_id", "44")
        method.Add("lamda", 0.09)
        method.Add("description_small", "Ducting in building void")

        method = New Hashtable
        methodv.Add("3_7", method)
        method.Add("description_method", "Καλώδια σε αγωγούς στην τοιχοποιία του κτιρίου")
        method.Add("short_description", "Σε αγωγούς στην τοιχοποιία του κτιρίου")

        method.Add("description_method_en", "Non-sheathed or single-core cables in ducting in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("short_description_en", "In ducting in masonry")

        method.Add("img1", "3_15")
        method.Add("img3", "3_15")

        method.Add("m_description_method", "Καλώδια σε αγωγούς στην τοιχοποιία του κτιρίου")
        method.Add("m_short_description", "Σε αγωγούς στην τοιχοποιία του κτιρίου")

        method.Add("m_description_method_en", "Cables in ducting in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("m_short_description_en", "In ducting in masonry")

        method.Add("m_img1", "3_15m")
        method.Add("m_img3", "3_15m")

        ' Same slash form ("45/46"). The multicore id is "46".
        method.Add("id", "45/46")
        method.Add("m_id", "46")
        method.Add("lamda", 0.09)
        method.Add("description_small", "Ducting in masonry")

        method = New Hashtable
        methodv.Add("3_8", method)
        ' The multicore Greek text is shorter than the single-core Greek text, while the two
        ' English texts match. The same multicore cable can therefore show more detail in English
        ' than in Greek.
        method.Add("description_method", "Καλώδια σε σωλήνα σε κλειστό κανάλι οριζόντια ή κάθετα")
        method.Add("short_description", "Σε σωλήνα σε κλειστό κανάλι")

        method.Add("description_method_en", "Cables in conduit in an unventilated cable channel running horizontally or vertically")
        method.Add("short_description_en", "In conduit in an unventilated cable channel")

        method.Add("img1", "3_17")
        method.Add("img3", "3_17")
        method.Add("m_description_method", "Καλώδια σε κλειστό κανάλι οριζόντια ή κάθετα")
        method.Add("m_short_description", "Σε κλειστό κανάλι")

        method.Add("m_description_method_en", "Cables in conduit in an unventilated cable channel running horizontally or vertically")
        method.Add("m_short_description_en", "In conduit in an unventilated cable channel")

        method.Add("m_img1", "3_17m")
        method.Add("m_img3", "3_17m")

        ' 3_8, 3_9 and 3_10 carry ids "54", "55" and "56" and use the same id for single-core
        ' and multicore.
        method.Add("id", "54")
        method.Add("m_id", "54")
        method.Add("lamda", 0.09)
        ' 3_8, 3_9 and 3_10 all store "In conduit in channel", and 3_1, 3_4, 5_1 and 7_1 all store
        ' "In conduit". description_small therefore cannot serve as a key, and the method code or
        ' the id must be used to tell these entries apart.
        method.Add("description_small", "In conduit in channel")

        method = New Hashtable
        methodv.Add("3_9", method)
        method.Add("description_method", "Καλώδια σε σωλήνα σε ανοικτό ή αεριζόμενο κανάλι στο πάτωμα")
        method.Add("short_description", "Σε σωλήνα σε ανοικτό ή αεριζόμενο κανάλι στο πάτωμα")

        method.Add("description_method_en", "Cables in conduit in an open or ventilated floor channel")
        method.Add("short_description_en", "In conduit in an open or ventilated floor channel")

        method.Add("img1", "3_19")
        method.Add("img3", "3_19")

        method.Add("m_description_method", "Καλώδια σε σωλήνα σε ανοικτό ή αεριζόμενο κανάλι στο πάτωμα")
        method.Add("m_short_description", "Σε σωλήνα σε ανοικτό ή αεριζόμενο κανάλι στο πάτωμα")

        method.Add("m_description_method_en", "Cables in conduit in an open or ventilated floor channel")
        method.Add("m_short_description_en", "In conduit in an open or ventilated floor channel")

        method.Add("m_img1", "3_19m")
        method.Add("m_img3", "3_19m")

        method.Add("id", "55")
        method.Add("m_id", "55")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In conduit in channel")

        method = New Hashtable
        methodv.Add("3_10", method)
        method.Add("description_method", "Καλώδια σε ανοικτό ή αεριζόμενο κανάλι οριζόντια ή κάθετα")
        method.Add("short_description", "Σε ανοικτό ή αεριζόμενο κανάλι")

        method.Add("description_method_en", "Cables in an open or ventilated cable channel running horizontally or vertically")
        method.Add("short_description_en", "In an open or ventilated cable channel")

        method.Add("img1", "3_21")
        method.Add("img3", "3_21")

        method.Add("m_description_method", "Καλώδια σε ανοικτό ή αεριζόμενο κανάλι οριζόντια ή κάθετα")
        method.Add("m_short_description", "Σε ανοικτό ή αεριζόμενο κανάλι")

        method.Add("m_description_method_en", "Cables in an open or ventilated cable channel running horizontally or vertically")
        method.Add("m_short_description_en", "In an open or ventilated cable channel")

        method.Add("m_img1", "3_21m")
        method.Add("m_img3", "3_21m")

        method.Add("id", "56")
        method.Add("m_id", "56")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In conduit in channel")

        '4 trays -----------------------------------------------------------------------------------------------------

        method = New Hashtable
        ' 4_1 has no picture keys. Its ids are "1" and "2", and it carries both compliance
        ' lists.
        methodv.Add("4_1", method)
        method.Add("description_method", "Καλώδια σε σωλήνες στερεωμένες μέσα σε θερμομονωτικό τοίχο, κλπ.")
        method.Add("short_description", "Σε σωλήνα μέσα σε θερμομόνωση")
        ' The English text writes the unit as "W/m²K", with a superscript two inside the string
        ' literal. Any output path that cannot carry that character will show the unit garbled.
        method.Add("description_method_en", "Cables in conduit in a thermally insulating wall with an inner skin having a thermal conductance of not less than 10 W/m²K")
        method.Add("short_description_en", "In conduit in a thermally insulated wall")

        method.Add("m_description_method", "Καλώδια σε σωλήνες στερεωμένες μέσα σε θερμομονωτικό τοίχο, κλπ.")
        method.Add("m_short_description", "Σε σωλήνα μέσα σε θερμομόνωση")
        method.Add("m_description_method_en", "Cables in conduit in a thermally insulating wall with an inner skin having a thermal conductance of not less than 10 W/m²K")
        method.Add("m_short_description_en", "In conduit in a thermally insulated wall")

        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_202, InstallationMethodComplyEnum.R_522_6_203, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        ' The insulation cases split across two codes. 4_1, conduit inside an insulating wall, has
        ' ids "1" and "2". 15_1, cable directly in insulation, has only m_id "3". Both carry the
        ' same three comply rules and the same IEC list.
        method.Add("id", "1")
        method.Add("m_id", "2")
        method.Add("lamda", 0.09)
        ' The abbreviated label "In conduit in therm. insul." differs from 15_1's "In therm.
        ' insulating wall", so the two insulation codes stay distinct in compact lists.
        method.Add("description_small", "In conduit in therm. insul.")

        ' 4_2 uses "4_5" for all four picture keys, without the "m" suffix used elsewhere for
        ' multicore pictures.
        method = New Hashtable
        methodv.Add("4_2", method)
        ' 4_2, 4_3 and 4_4 each use one reference for both cable types ("12", "15" and "16"), and
        ' none of them carries comply lists. Each of the three references appears in one entry
        ' only.
        method.Add("description_method", "Καλώδια σε καλούπι")
        method.Add("short_description", "Σε καλούπι")
        method.Add("description_method_en", "Cables run in mouldings")
        method.Add("short_description_en", "In mouldings")

        method.Add("m_description_method", "Καλώδια σε καλούπι")
        method.Add("m_short_description", "Σε καλούπι")
        method.Add("m_description_method_en", "Cables run in mouldings")
        method.Add("m_short_description_en", "In mouldings")

        method.Add("img1", "4_5")
        method.Add("img3", "4_5")

        method.Add("m_img1", "4_5")
        method.Add("m_img3", "4_5")

        method.Add("id", "12")
        method.Add("m_id", "12")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In mouldings")

        method = New Hashtable
        methodv.Add("4_3", method)
        method.Add("description_method", "Καλώδια σε σωλήνα σε καλούπι πόρτας")
        method.Add("short_description", "Σε καλούπι πόρτας")
        ' The English single-core text names single-core cable, where the multicore text at
        ' m_description_method_en names multi-core cable. The Greek wording is the same for
        ' both.
        method.Add("description_method_en", "Non-sheathed cables in conduit or single-core cable in architrave")
        method.Add("short_description_en", "In architrave")

        method.Add("m_description_method", "Καλώδια σε σωλήνα σε καλούπι πόρτας")
        method.Add("m_short_description", "Σε καλούπι πόρτας")
        method.Add("m_description_method_en", "Non-sheathed cables in conduit or multi-core cable in architrave")
        method.Add("m_short_description_en", "In architrave")

        method.Add("img1", "4_7")
        method.Add("img3", "4_7")

        method.Add("m_img1", "4_7")
        method.Add("m_img3", "4_7")

        method.Add("id", "15")
        method.Add("m_id", "15")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In architrave")

        method = New Hashtable
        methodv.Add("4_4", method)
        method.Add("description_method", "Καλώδια σε σωλήνα σε πλαίσιο παραθύρου")
        method.Add("short_description", "Σε πλαίσιο παραθύρου")
        ' Same single-core and multi-core split in the English wording as 4_3. Pictures again
        ' use one key, "4_9", for all four slots.
        method.Add("description_method_en", "Non-sheathed cables in conduit or single-core cable in window frames")
        method.Add("short_description_en", "In window frames")

        method.Add("m_description_method", "Καλώδια σε σωλήνα σε πλαίσιο παραθύρου")
        method.Add("m_short_description", "Σε πλαίσιο παραθύρου")
        method.Add("m_description_method_en", "Non-sheathed cables in conduit or multi-core cable in window frames")
        method.Add("m_short_description_en", "In window frames")

        method.Add("img1", "4_9")
        method.Add("img3", "4_9")

        method.Add("m_img1", "4_9")
        method.Add("m_img3", "4_9")

        method.Add("id", "16")
        method.Add("m_id", "16")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In window frames")

        '5 trays  -----------------------------------------------------------------------------------------------------------
        method = New Hashtable
        ' Field-for-field copy of 3_1 under a different code, including ids "4" and "5" and
        ' the lack of pictures.
        methodv.Add("5_1", method)
        method.Add("description_method", "Καλώδια κλεισμένα σε σωλήνες πάνω σε τοίχο")
        method.Add("short_description", "Σε σωλήνα πάνω σε τοίχο ή σε ταβάνι")
        method.Add("description_method_en", "Non-sheathed cables in conduit on a wooden or masonry wall or spaced less than 0.3 x conduit diameter from it")
        method.Add("short_description_en", "In conduit on a wall")

        method.Add("m_description_method", "Καλώδια κλεισμένα σε σωλήνες πάνω σε τοίχο ή σε ταβάνι")
        method.Add("m_short_description", "Σε σωλήνα πάνω σε τοίχο")

        method.Add("m_description_method_en", "Multicore cables in conduit on a wooden or masonry wall or spaced less than 0.3 x conduit diameter from it")
        method.Add("m_short_description_en", "In conduit on a wall")

        method.Add("id", "4")
        method.Add("m_id", "5")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In conduit")

        '7 trays  -----------------------------------------------------------------------------------------------------
        method = New Hashtable
        ' 7_1 has no picture keys. Its ids are "59" and "60", and it carries both compliance
        ' lists.
        methodv.Add("7_1", method)
        ' 7_1 describes conduit inside masonry and carries the wall compliance rules. 3_1 and 5_1
        ' describe conduit on a wall and carry none, yet all three share description_small "In
        ' conduit".
        method.Add("description_method", "Καλώδια κλεισμένα σε σωλήνες μέσα σε τοίχο")
        method.Add("short_description", "Σε σωλήνα μέσα σε τοίχο")

        method.Add("description_method_en", "Cables in conduit in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("short_description_en", "In conduit in a wall")

        method.Add("m_description_method", "Καλώδια κλεισμένα σε σωλήνες μέσα σε τοίχο")
        method.Add("m_short_description", "Σε σωλήνα μέσα σε τοίχο")

        method.Add("m_description_method_en", "Cables in conduit in masonry having a thermal resistivity not greater than 2 K.m/W")
        method.Add("m_short_description_en", "In conduit in a wall")

        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_202, InstallationMethodComplyEnum.R_522_6_203, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        ' The references differ by cable type, so a multicore cable on 7_1 is looked up under "60"
        ' and a single-core cable under "59". Neither value appears in any other entry here.
        method.Add("id", "59")
        method.Add("m_id", "60")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In conduit")

        '8 trays --------------------------------------------------------------------------------------------------------------------------------
        method = New Hashtable
        ' 8_1 is the only entry here with id_nec and m_id_nec, and the only one with
        ' m_short_description_nec. short_description_nec also appears on 12_1, 12_2, 12_4,
        ' 12_6, 12_8 and 23_1, and description_small_nec on 23_1. Readers of any "_nec" field
        ' must fall back when it is absent.
        methodv.Add("8_1", method)
        ' The wording of 8_1 and 8_3 differs only in the direction word, horizontal against
        ' vertical. No field records direction, so the run direction is carried only by the code,
        ' the id pair and the text.
        method.Add("description_method", "Καλώδια κλεισμένα μέσα σε trunking, το οποίο είναι εγκατεστημένο πάνω σε τοιχο οριζόντια")
        method.Add("short_description", "Σε trunking πάνω σε τοίχο οριζόντια")

        method.Add("description_method_en", "Cables in trunking on a wooden or masonry wall running horizontally")
        method.Add("short_description_en", "In trunking on a wall running horizontally")
        ' short_description_nec belongs to the single-core side. Its multicore counterpart,
        ' m_short_description_nec, names multicore cables in raceway in free air, which is
        ' different wording from the single-core NEC label.
        method.Add("short_description_nec", "Insulated conductors in raceway (NEC 310.16)")

        method.Add("m_description_method", "Καλώδια κλεισμένα μέσα σε trunking, το οποίο είναι εγκατεστημένο πάνω σε τοιχο οριζόντια")
        method.Add("m_short_description", "Σε trunking πάνω σε τοίχο οριζόντια")

        method.Add("m_description_method_en", "Cables in trunking on a wooden or masonry wall running horizontally")
        method.Add("m_short_description_en", "In trunking on a wall running horizontally")
        method.Add("m_short_description_nec", "Multicore cables in raceway in free air")

        ' 8_1 sets no picture keys. Although it offers NEC wording and NEC ids, a picture lookup
        ' on img1, img3, m_img1 or m_img3 returns Nothing.
        method.Add("id", "6")
        method.Add("m_id", "8")
        ' id_nec holds the same value, "6_nec", for single-core and multicore.
        method.Add("id_nec", "6_nec")
        method.Add("m_id_nec", "6_nec")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In trunking")
        method.Add("description_small_nec", "In raceway")

        method = New Hashtable
        methodv.Add("8_2", method)
        method.Add("description_method", "Καλώδια κλεισμένα μέσα σε κρεμασμένο trunking")

        method.Add("short_description", "Σε κρεμασμένο trunking")
        method.Add("description_method_en", "Cables in suspended trunking")
        method.Add("short_description_en", "In suspended trunking")

        method.Add("m_description_method", "Καλώδια κλεισμένα μέσα σε κρεμασμένο trunking")
        method.Add("m_short_description", "Σε κρεμασμένο trunking")
        method.Add("m_description_method_en", "Cables in suspended trunking")
        method.Add("m_short_description_en", "In suspended trunking")

        ' The multicore picture is "8_11", not "8_10m". Code that builds a multicore picture by
        ' appending "m" to img1 would ask for "8_10m", a key this entry never stores.
        method.Add("img1", "8_10")
        method.Add("img3", "8_10")

        method.Add("m_img1", "8_11")
        method.Add("m_img3", "8_11")

        ' 8_2 keeps separate single-core and multicore pictures ("8_10" and "8_11") instead of
        ' the trailing "m" form.
        method.Add("id", "10")
        ' References "10" and "11" belong to 8_2 alone. The wall trunking of 8_1 and the skirting
        ' trunking of 10_1 both use "6" and "8".
        method.Add("m_id", "11")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In trunking")

        method = New Hashtable
        methodv.Add("8_3", method)
        method.Add("description_method", "Καλώδια κλεισμένα μέσα σε trunking, το οποίο είναι εγκατεστημένο πάνω σε τοιχο κατακόρυφα")
        method.Add("short_description", "Σε trunking πάνω σε τοίχο κατακόρυφα")

        method.Add("description_method_en", "Cables in trunking on a wooden or masonry wall running vertically")
        method.Add("short_description_en", "In trunking on a wall run vertically")

        method.Add("m_description_method", "Καλώδια κλεισμένα μέσα σε trunking, το οποίο είναι εγκατεστημένο πάνω σε τοιχο κατακόρυφα")
        method.Add("m_short_description", "Σε trunking πάνω σε τοίχο κατακόρυφα")
        method.Add("m_description_method_en", "Cables in trunking on a wooden or masonry wall running vertically")
        method.Add("m_short_description_en", "In trunking on a wall running vertically")

        ' 8_3 also uses separate picture keys, "8_12" and "8_13". Appending "m" to img1 does not
        ' give its multicore picture either.
        method.Add("img1", "8_12")
        method.Add("img3", "8_12")

        method.Add("m_img1", "8_13")
        method.Add("m_img3", "8_13")

        ' For vertical runs the ids are "7" and "9", against "6" and "8" for horizontal 8_1.
        method.Add("id", "7")
        method.Add("m_id", "9")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In trunking")

        'Flush trunking
        method = New Hashtable
        ' 8_4 sets only the single-core pictures. m_img1 and m_img3 return Nothing for this
        ' code.
        methodv.Add("8_4", method)
        method.Add("description_method", "Καλώδια κλεισμένα μέσα σε flush trunking")
        method.Add("short_description", "Σε flush trunking")
        method.Add("description_method_en", "Cables in flush trunking")
        method.Add("short_description_en", "In flush trunking")

        method.Add("m_description_method", "Καλώδια κλεισμένα μέσα σε flush trunking")
        method.Add("m_short_description", "Σε flush trunking")
        method.Add("m_description_method_en", "Cables in flush trunking")
        method.Add("m_short_description_en", "In flush trunking")

        method.Add("img1", "8_14")
        method.Add("img3", "8_14")

        ' "52" and "53" are used only by 8_4, and the floor trunking of 9_1 uses "50" and "51".
        ' Each flush form therefore keeps references apart from the surface trunking entries 8_1
        ' to 8_3 and from each other.
        method.Add("id", "52")
        method.Add("m_id", "53")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In trunking")

        '9 trays   -------------------------------------------------------------------------------------------------------
        method = New Hashtable
        ' The Greek long text describes how the trunking sits in a floor groove with its cover
        ' level with the floor. The English text only names flush floor trunking, so the two
        ' languages differ in how much they explain.
        methodv.Add("9_1", method)
        method.Add("description_method", "Καλώδια κλεισμένα μέσα σε trunking, το οποίο είναι στερεωμένο μέσα σε αυλάκι του πατώματος κατά τέτοιο τρόπο ώστε η κινητή του πλευρά να βρίσεται στο ίδιο επίπεδο με το πάτωμα")
        method.Add("short_description", "Σε trunking μέσα στο πάτωμα")

        method.Add("description_method_en", "Cables in flush floor cable trunking")
        method.Add("short_description_en", "In flush floor cable trunking")

        method.Add("m_description_method", "Καλώδια κλεισμένα μέσα σε trunking, το οποίο είναι στερεωμένο μέσα σε αυλάκι του πατώματος κατά τέτοιο τρόπο ώστε η κινητή του πλευρά να βρίσεται στο ίδιο επίπεδο με το πάτωμα")
        method.Add("m_short_description", "Σε trunking μέσα στο πάτωμα")
        method.Add("m_description_method_en", "Cables in flush floor cable trunking")
        method.Add("m_short_description_en", "In flush floor cable trunking")

        ' 9_1 has no picture keys. Its ids are "50" and "51".
        method.Add("id", "50")
        method.Add("m_id", "51")
        method.Add("lamda", 0.09)
        ' Six codes store description_small "In trunking": 8_1, 8_2, 8_3, 8_4, 9_1 and 10_1. A
        ' label-based list of methods shows six identical rows, separable only by code or by
        ' longer text.
        method.Add("description_small", "In trunking")

        '10 trays -----------------------------------------------------------------------------------------------------------

        method = New Hashtable
        ' 10_1 shares ids "6" and "8" with 8_1 but has no NEC fields and no pictures, so the
        ' two codes give the same table reference with different wording.
        methodv.Add("10_1", method)
        method.Add("description_method", "Kαλώδια κλεισμένα μέσα σε πλαγιαστό trunking το οποίο είναι στερεωμένο σε τοίχο")
        method.Add("short_description", "Σε trunking πλαγιαστό στον τοίχο")

        method.Add("description_method_en", "Cables in skirting trunking")
        method.Add("short_description_en", "In skirting trunking")

        method.Add("m_description_method", "Kαλώδια κλεισμένα μέσα σε πλαγιαστό trunking το οποίο είναι στερεωμένο σε τοίχο")
        method.Add("m_short_description", "Σε trunking πλαγιαστό στον τοίχο")
        method.Add("m_description_method_en", "Cables in skirting trunking")
        method.Add("m_short_description_en", "In skirting trunking")
        method.Add("id", "6")
        method.Add("m_id", "8")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In trunking")

        '11 trays--------------------------------------------------------------------------------------------------------------------------------

        method = New Hashtable
        ' 11_1 sets only the single-core pictures.
        methodv.Add("11_1", method)
        ' 11_1 is the flat-touching perforated tray entry. Its single-core wording names the
        ' layout, while its multicore wording is the generic perforated tray text that 11_2
        ' repeats.
        method.Add("description_method", "Καλώδια πάνω σε διάτρητη οριζόντια ή κάθετη σχάρα εφαπτόμενα σε ομοεπίπεδη διάταξη")

        method.Add("short_description", "Σε διάτρητη σχάρα ομοεπίπεδα")
        method.Add("description_method_en", "Cables on a perforated cable tray running horizontally or vertically flat touching")
        method.Add("short_description_en", "On a perforated cable tray flat touching")

        method.Add("m_description_method", "Καλώδια πάνω σε διάτρητη οριζόντια ή κάθετη σχάρα")
        method.Add("m_short_description", "Σε διάτρητη σχάρα")
        method.Add("m_description_method_en", "Cables on a perforated cable tray running horizontally or vertically")
        method.Add("m_short_description_en", "On a perforated cable tray")

        method.Add("img1", "11_1")
        method.Add("img3", "11_1")

        ' Reference "31" is shared by 11_1, 11_2, 12_4 and 12_5, so touching and spaced
        ' perforated-tray layouts use one table reference and differ in lamda. Traced through
        ' those four codes, lamda reads 0.09, 0.08, 0.13 and 0.13.
        method.Add("id", "31")
        method.Add("m_id", "31")
        method.Add("lamda", 0.09)
        ' "Cable tray perforated" is also the label of the spaced entries 12_4 and 12_5. A summary
        ' grouped by description_small merges touching and spaced perforated layouts.
        method.Add("description_small", "Cable tray perforated")

        ' Trefoil variant of 11_1. It shares id "31" and drops lamda to 0.08, and its
        ' multicore pictures are "11_2" with no "m" suffix.
        method = New Hashtable
        methodv.Add("11_2", method)
        method.Add("description_method", "Καλώδια πάνω σε διάτρητη οριζόντια ή κάθετη σχάρα σε τριγωνική διάταξη")
        method.Add("short_description", "Σε διάτρητη σχάρα τριγωνικά")
        method.Add("description_method_en", "Cables on a perforated cable tray running horizontally or vertically trefoil ")
        method.Add("short_description_en", "On a perforated cable tray trefoil")

        method.Add("m_description_method", "Καλώδια πάνω σε διάτρητη οριζόντια ή κάθετη σχάρα")
        method.Add("m_short_description", "Σε διάτρητη σχάρα")
        method.Add("m_description_method_en", "Cables on a perforated cable tray running horizontally or vertically")
        method.Add("m_short_description_en", "On a perforated cable tray")

        method.Add("img1", "11_3")
        method.Add("img3", "11_3")

        method.Add("m_img1", "11_2")
        method.Add("m_img3", "11_2")

        method.Add("id", "31")
        method.Add("m_id", "31")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Cable tray perforated")

        ' The wording mixes Greek and English in the Greek fields ("brackets or wire mesh").
        ' That is part of the stored text and shows as-is in the Greek interface.
        method = New Hashtable
        ' 11_4 and 11_5 share reference "32" with the spaced wire-mesh entries 12_6 and 12_7.
        ' lamda separates them: 0.09 for flat touching here, 0.08 for trefoil in 11_5 and 0.13 for
        ' both spaced ones.
        methodv.Add("11_4", method)
        method.Add("description_method", "Καλώδια πάνω σε brackets or wire mesh οριζόντια ή κάθετη σχάρα εφαπτόμενα σε ομοεπίπεδη διάταξη")
        method.Add("short_description", "Σε brackets or wire mesh σχάρα ομοεπίπεδα")
        method.Add("description_method_en", "Cables on brackets or wire mesh cable tray flat touching")
        method.Add("short_description_en", "On brackets or wire mesh cable tray flat touching")
        method.Add("img1", "11_31")
        method.Add("img3", "11_31")

        method.Add("m_description_method", "Καλώδια πάνω σε brackets ή wire mesh")
        method.Add("m_short_description", "Σε brackets ή wire mesh σχάρα ομοεπίπεδα")
        method.Add("m_description_method_en", "Cables on brackets or wire mesh cable tray")
        method.Add("m_short_description_en", "On brackets or wire mesh cable tray")

        method.Add("m_img1", "11_31m")
        method.Add("m_img3", "11_31m")
        method.Add("id", "32")
        method.Add("m_id", "32")
        method.Add("lamda", 0.09)
        method.Add("description_small", "Wire mesh cable tray")

        ' 11_5 sets only img3 and no multicore wording or pictures, although m_id is "32" as
        ' in 11_4.
        method = New Hashtable
        methodv.Add("11_5", method)
        method.Add("description_method", "Καλώδια πάνω σε brackets ή wire mesh οριζόντια ή κάθετη σχάρα εφαπτόμενα σε τριγωνική διάταξη")
        method.Add("short_description", "Σε brackets or wire mesh σχάρα τριγωνικά")
        method.Add("description_method_en", "Cables on brackets or wire mesh cable tray trefoil")
        method.Add("short_description_en", "On brackets or wire mesh cable tray trefoil")

        method.Add("img3", "11_33")
        method.Add("id", "32")
        method.Add("m_id", "32")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Wire mesh cable tray")

        ' 11_6 uses one text for both cable types, and its reference "34" is shared by 11_7, 12_8
        ' and 12_9, all labelled "On a ladder". Its multicore picture "11_34m" is also stored by
        ' NEC_4 and NEC_4T, so replacing that picture changes those NEC methods too.
        method = New Hashtable
        methodv.Add("11_6", method)
        method.Add("description_method", "Καλώδια σε σκάλα εφαπτόμενα σε ομοεπίπεδη διάταξη")
        method.Add("short_description", "Σε σκάλα ομοεπίπεδα")
        method.Add("description_method_en", "Cables on a ladder flat touching")
        method.Add("short_description_en", "On a ladder flat touching")

        method.Add("img1", "11_34")
        method.Add("img3", "11_34")

        method.Add("m_description_method", "Καλώδια σε σκάλα εφαπτόμενα σε ομοεπίπεδη διάταξη")
        method.Add("m_short_description", "Σε σκάλα ομοεπίπεδα")
        method.Add("m_description_method_en", "Cables on a ladder flat touching")
        method.Add("m_short_description_en", "On a ladder flat touching")

        method.Add("m_img1", "11_34m")
        method.Add("m_img3", "11_34m")

        method.Add("id", "34")
        method.Add("m_id", "34")
        method.Add("lamda", 0.09)
        method.Add("description_small", "On a ladder")

        ' 11_7 sets only img3 and no multicore wording or pictures. Its ids match 11_6, and
        ' lamda is 0.08.
        method = New Hashtable
        methodv.Add("11_7", method)
        method.Add("description_method", "Καλώδια σε σκάλα εφαπτόμενα σε τριγωνική διάταξη")
        method.Add("short_description", "Σε σκάλα τριγωνικά")
        method.Add("description_method_en", "Cables on a ladder trefoil")
        method.Add("short_description_en", "On a ladder trefoil")

        method.Add("img3", "11_36")
        method.Add("id", "34")
        method.Add("m_id", "34")
        method.Add("lamda", 0.08)
        method.Add("description_small", "On a ladder")

        'Spaced
        method = New Hashtable
        ' 11_8 and 11_9 share ids "33" and differ in layout, pictures and lamda.
        methodv.Add("11_8", method)
        ' The spacing rule "more than 0.3 times the cable diameter" is the counterpart of the
        ' "less than 0.3" wording in 1_1. The boundary lives only in the text, so no calculation
        ' can read it from the entry.
        method.Add("description_method", "Καλώδια σε ομοεπίπεδη διάταξη σε απόσταση από τον τοίχο μεγαλύτερη από 0.3 φορές της διαμέτρου του καλωδίου")

        method.Add("short_description", "Σε απόσταση από τον τοίχο μεγαλύτερη από 0.3 φορές της διαμέτρου του καλωδίου σε ομοεπίπεδη διάταξη")
        method.Add("description_method_en", "Cables spaced from a wall more than 0.3 times the cable diameter flat touching")
        method.Add("short_description_en", "Spaced from a wall more than 0.3 times the cable diameter flat touching")

        method.Add("img1", "11_37")
        method.Add("img3", "11_37")

        method.Add("m_description_method", "Καλώδια σε ομοεπίπεδη διάταξη σε απόσταση από τον τοίχο μεγαλύτερη από 0.3 φορές της διαμέτρου του καλωδίου")
        method.Add("m_short_description", "Σε απόσταση από τον τοίχο μεγαλύτερη από 0.3 φορές της διαμέτρου του καλωδίου σε ομοεπίπεδη διάταξη")
        method.Add("m_description_method_en", "Cables spaced from a wall more than 0.3 times the cable diameter flat touching")
        method.Add("m_short_description_en", "Spaced from a wall more than 0.3 times the cable diameter flat touching")

        method.Add("m_img1", "11_37m")
        method.Add("m_img3", "11_37m")

        ' Reference "33" appears only in 11_8 and 11_9. Both use the label "Spaced from wall", and
        ' their lamda values are 0.09 and 0.08.
        method.Add("id", "33")
        method.Add("m_id", "33")
        method.Add("lamda", 0.09)
        method.Add("description_small", "Spaced from wall")

        ' 11_9 sets only img3 and no multicore wording.
        method = New Hashtable
        methodv.Add("11_9", method)
        method.Add("description_method", "Καλώδια σε τριγωνική διάταξη σε απόσταση από τον τοίχο μεγαλύτερη από 0.3 φορές της διαμέτρου του καλωδίου")
        method.Add("short_description", "Σε απόσταση από τον τοίχο μεγαλύτερη από 0.3 φορές της διαμέτρου του καλωδίου σε τριγωνική διάταξη")
        method.Add("description_method_en", "Cables spaced from a wall more than 0.3 times the cable diameter trefoil")
        method.Add("short_description_en", "Spaced from a wall more than 0.3 times the cable diameter trefoil")
        method.Add("img3", "11_39")
        method.Add("id", "33")
        method.Add("m_id", "33")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Spaced from wall")

        method = New Hashtable
        methodv.Add("11_10", method)
        method.Add("description_method", "Καλώδια σε ομοεπίπεδη διάταξησε απόσταση από το ταβάνι")
        method.Add("short_description", "Σε απόσταση από το ταβάνι σε ομοεπίπεδη διάταξη")
        method.Add("description_method_en", "Cables spaced from ceiling flat touching")
        method.Add("short_description_en", "Spaced from ceiling flat touching")
        method.Add("img1", "11_40")
        method.Add("img3", "11_40")

        method.Add("m_description_method", "Καλώδια σε ομοεπίπεδη διάταξησε απόσταση από το ταβάνι")
        method.Add("m_short_description", "Σε απόσταση από το ταβάνι σε ομοεπίπεδη διάταξη")
        method.Add("m_description_method_en", "Cables spaced from ceiling flat touching")
        method.Add("m_short_description_en", "Spaced from ceiling flat touching")

        method.Add("m_img1", "11_40m")
        method.Add("m_img3", "11_40m")

        ' The order of Add calls within one entry has no effect on lookup. Here
        ' description_small is added before lamda, unlike most entries.
        method.Add("id", "22")
        ' "22" is shared with 11_11. The fixed-under-ceiling pair 1_8 and 1_9 uses "21", so
        ' mounting directly under a ceiling and spacing from it lead to different references even
        ' though both labels mention the ceiling.
        method.Add("m_id", "22")
        method.Add("description_small", "Spaced from ceiling")
        method.Add("lamda", 0.09)

        ' 11_11 has multicore wording but only img3 as a picture key, so no multicore picture
        ' is stored.
        method = New Hashtable
        methodv.Add("11_11", method)
        method.Add("description_method", "Καλώδια σε τριγωνική διάταξη σε απόσταση από το ταβάνι")
        method.Add("short_description", "Σε απόσταση από το ταβάνι σε τριγωνική διάταξη")
        method.Add("description_method_en", "Cables spaced from ceiling trefoil")
        method.Add("short_description_en", "Spaced from ceiling trefoil")

        method.Add("m_description_method", "Καλώδια σε τριγωνική διάταξη σε απόσταση από το ταβάνι")
        method.Add("m_short_description", "Σε απόσταση από το ταβάνι σε τριγωνική διάταξη")
        method.Add("m_description_method_en", "Cables spaced from ceiling trefoil")
        method.Add("m_short_description_en", "Spaced from ceiling trefoil")

        method.Add("img3", "11_42")
        method.Add("id", "22")
        method.Add("m_id", "22")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Spaced from ceiling")

        '12 trays --------------------------------------------------------------------------------------------------------------------------------
        method = New Hashtable
        ' 12_1, 12_2 and 12_3 share id "35", picture "E" and the same long English text. Only
        ' the short labels and lamda tell them apart (0.09 horizontal, 0.13 vertical, 0.08
        ' trefoil).
        methodv.Add("12_1", method)
        ' The Greek single-core text describes horizontal spacing in free air, while the English
        ' long text describes a support wire or harness. In English the layout shows only in the
        ' short label "In free air horizontal flat spaced".
        method.Add("description_method", "Καλώδια στον αέρα αραιωμένα οριζοντίως σε ομοεπίπεδη διάταξη")
        method.Add("short_description", "Στον αέρα οριζοντίως")
        method.Add("description_method_en", "Cables suspended from or incorporating a support wire or harness")
        method.Add("short_description_en", "In free air horizontal flat spaced")
        method.Add("short_description_nec", "Insulated conductors in free air (NEC 310.17)")

        method.Add("m_description_method", "Καλώδια στον αέρα ")
        method.Add("m_short_description", "Στον αέρα")
        method.Add("m_description_method_en", "Cables suspended from or incorporating a support wire or harness")
        method.Add("m_short_description_en", "In free air")

        ' Picture "E" fills both single-core slots of 12_1, 12_2, 12_3 and NEC_5. One drawing
        ' therefore stands for horizontal, vertical and trefoil free-air layouts.
        method.Add("img1", "E")
        method.Add("img3", "E")

        ' Among the 12_x codes, only 12_1 has multicore pictures ("Em"), and NEC_5 stores the same
        ' pair. The other free-air and spaced-tray codes return Nothing for m_img1 and m_img3.
        method.Add("id", "35")
        method.Add("m_img1", "Em")
        method.Add("m_img3", "Em")
        method.Add("m_id", "35")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In free air")

        method = New Hashtable
        ' 12_2 and 12_3 carry no multicore wording or pictures, though m_id is "35".
        methodv.Add("12_2", method)
        method.Add("description_method", "Καλώδια στον αέρα αραιωμένα καθέτως σε ομοεπίπεδη διάταξη")
        method.Add("short_description", "Στον αέρα καθέτως")
        method.Add("description_method_en", "Cables suspended from or incorporating a support wire or harness")
        method.Add("short_description_en", "In free air vertical flat spaced")

        ' 12_2 carries short_description_nec while 12_3 does not. Of the three free-air layouts,
        ' only the trefoil one has no NEC wording, so a NEC label for 12_3 must come from a
        ' fallback.
        method.Add("short_description_nec", "Insulated conductors in free air (NEC 310.17)")
        method.Add("img1", "E")
        method.Add("img3", "E")
        method.Add("id", "35")
        method.Add("m_id", "35")
        method.Add("lamda", 0.13)
        method.Add("description_small", "In free air")

        method = New Hashtable
        methodv.Add("12_3", method)
        method.Add("description_method", "Καλώδια στον αέρα σε τριγωνική διάταξη")
        method.Add("short_description", "Στον αέρα τριγωνικά")
        method.Add("description_method_en", "Cables suspended from or incorporating a support wire or harness")
        method.Add("short_description_en", "In free air trefoil")
        method.Add("img1", "E")
        method.Add("img3", "E")
        method.Add("id", "35")
        method.Add("m_id", "35")
        method.Add("lamda", 0.08)
        method.Add("description_small", "In free air")

        'Perforated cable tray
        method = New Hashtable
        ' 12_4 through 12_9 set no m_id and no multicore fields, so a multicore lookup returns
        ' Nothing for all of them. They reuse ids "31", "32" and "34" from the touching 11_x
        ' entries, and all use lamda 0.13.
        methodv.Add("12_4", method)
        ' Pictures in the spaced tray group follow "12_h_n" for horizontal and "12_v_n" for
        ' vertical runs. n is 1 for perforated tray, 2 for wire mesh and 3 for ladder, and one
        ' value fills both img1 and img3.
        method.Add("description_method", "Καλώδια αραιωμένα οριζοντίως πάνω σε διάτρητη σχάρα")
        method.Add("short_description", "Σε διάτρητη σχάρα αραιωμένα οριζοντίως")
        method.Add("description_method_en", "Cables on a perforated cable tray running horizontally flat spaced")
        method.Add("short_description_en", "On a perforated cable tray horizontally flat spaced")
        ' The horizontal spaced entries 12_4, 12_6 and 12_8 carry short_description_nec naming NEC
        ' 310.17, while their vertical counterparts 12_5, 12_7 and 12_9 do not. A NEC label is
        ' therefore available for one direction only.
        method.Add("short_description_nec", "Insulated conductors on perforated cable tray in free air (NEC 310.17)")
        method.Add("img1", "12_h_1")
        method.Add("img3", "12_h_1")

        method.Add("id", "31")
        method.Add("lamda", 0.13)
        method.Add("description_small", "Cable tray perforated")

        method = New Hashtable
        methodv.Add("12_5", method)
        method.Add("description_method", "Καλώδια αραιωμένα καθέτως πάνω σε διάτρητη σχάρα")
        method.Add("short_description", "Σε διάτρητη σχάρα αραιωμένα καθέτως")
        method.Add("description_method_en", "Cables on a perforated cable tray running vertically flat spaced")
        method.Add("short_description_en", "On a perforated cable tray vertically flat spaced")
        method.Add("img1", "12_v_1")
        method.Add("img3", "12_v_1")

        method.Add("id", "31")
        method.Add("lamda", 0.13)
        method.Add("description_small", "Cable tray perforated")

        'Wire mesh cable tray
        method = New Hashtable
        methodv.Add("12_6", method)
        method.Add("description_method", "Καλώδια πάνω σε brackets ή wire mesh cable tray αραιωμένα οριζοντίως")
        method.Add("short_description", "Σε brackets ή wire mesh cable tray αραιωμένα οριζοντίως")
        method.Add("description_method_en", "Cables on brackets or wire mesh cable tray running horizontally flat spaced")
        method.Add("short_description_en", "On brackets or wire mesh cable tray horizontally flat spaced")
        method.Add("short_description_nec", "Insulated conductors on brackets or wire mesh cable tray in free air (NEC 310.17)")
        method.Add("img1", "12_h_2")
        method.Add("img3", "12_h_2")

        method.Add("id", "32")
        method.Add("lamda", 0.13)
        method.Add("description_small", "Wire mesh cable tray")

        method = New Hashtable
        methodv.Add("12_7", method)
        method.Add("description_method", "Καλώδια πάνω σε brackets ή wire mesh cable tray αραιωμένα καθέτως")
        method.Add("short_description", "Σε brackets ή wire mesh cable tray αραιωμένα καθέτως")

        method.Add("description_method_en", "Cables on brackets or wire mesh cable tray running vertically flat spaced")
        method.Add("short_description_en", "On brackets or wire mesh cable tray vertically flat spaced")

        method.Add("img1", "12_v_2")
        method.Add("img3", "12_v_2")

        method.Add("id", "32")
        method.Add("lamda", 0.13)
        method.Add("description_small", "Wire mesh cable tray")

        'Ladder
        method = New Hashtable
        methodv.Add("12_8", method)
        method.Add("description_method", "Καλώδια πάνω σε σκάλα αραιωμένα οριζοντίως")
        method.Add("short_description", "Σε σκάλα αραιωμένα οριζοντίως")
        method.Add("description_method_en", "Cables on a ladder running horizontally flat spaced")
        method.Add("short_description_en", "On a ladder horizontally flat spaced")
        method.Add("short_description_nec", "Insulated conductors in ladder in free air (NEC 310.17)")
        method.Add("img1", "12_h_3")
        method.Add("img3", "12_h_3")

        method.Add("id", "34")
        method.Add("lamda", 0.13)
        method.Add("description_small", "On a ladder")

        method = New Hashtable
        methodv.Add("12_9", method)
        method.Add("description_method", "Καλώδια πάνω σε σκάλα αραιωμένα καθέτως")
        method.Add("short_description", "Σε σκάλα αραιωμένα καθέτως")
        method.Add("description_method_en", "Cables on a ladder running vertically flat spaced")
        method.Add("short_description_en", "On a ladder vertically flat spaced")

        method.Add("img1", "12_v_3")
        method.Add("img3", "12_v_3")

        method.Add("id", "34")
        method.Add("lamda", 0.13)
        method.Add("description_small", "On a ladder")

        '15 Insulation --------------------------------------------------------------------------------------------------------------------------------
        method = New Hashtable
        ' 15_1 is multicore only. It has no id and no single-core wording or pictures, and
        ' m_id is "3".
        methodv.Add("15_1", method)
        ' A single-core read of any wording, picture or id key returns Nothing for 15_1.
        ' description_small "In therm. insulating wall" and lamda 0.09 are still set, so a list
        ' built from description_small alone still offers this code for single-core cables.
        method.Add("m_description_method", "Καλώδια εγκατεστημένα απευθείας μέσα σε θερμομονωτικό τοίχο")
        method.Add("m_short_description", "Απευθείας μέσα σε θερμομόνωση")
        method.Add("m_description_method_en", "Cables installed directly in a thermally insulating wall or above a thermally insulating ceiling")
        method.Add("m_short_description_en", "In a thermally insulating wall")
        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_202, InstallationMethodComplyEnum.R_522_6_203, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})
        method.Add("m_id", "3")
        method.Add("lamda", 0.09)
        ' 15_1 is one of two entries here with no id, the other being the busbar-free plasterboard
        ' and stud-wall group 100_1 to 103_1. Code that needs a single-core reference must expect
        ' Nothing for these codes.
        method.Add("description_small", "In therm. insulating wall")
        '23
        method = New Hashtable
        ' RefIEC appears only on 23_1, 23_3, 23_4, 21_2 and 24_1, with "D1" for ducts and "D2"
        ' for direct burial. Other entries, including 21_1 and 22_1, leave it out.
        methodv.Add("23_1", method)
        ' 23_1 carries no picture keys. 23_3, 23_4 and 21_2 all use "21_4", so a picture lookup
        ' for direct burial without added protection returns Nothing while the protected variants
        ' show a drawing.
        method.Add("description_method", "Καλώδια θαμμένα απευθείας στο έδαφος")
        method.Add("short_description", "Απευθείας στο έδαφος")
        method.Add("description_method_en", "Cables buried direct in ground")
        method.Add("short_description_en", "Direct in ground")
        method.Add("m_description_method", "Καλώδια θαμμένα απευθείας στο έδαφος")
        method.Add("m_short_description", "Απευθείας στο έδαφος")
        method.Add("m_description_method_en", "Cables buried direct in ground")
        method.Add("m_short_description_en", "Direct in ground")
        method.Add("short_description_nec", "Insulated conductors directly buried (NEC 310.16)")
        method.Add("id", "72")
        method.Add("m_id", "72")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Direct in ground")
        method.Add("description_small_nec", "Directly buried")
        method.Add("RefIEC", "D2")

        method = New Hashtable
        ' 23_3, 23_4 and 21_2 hold identical field values under three codes. An edit to one is
        ' not seen through the others.
        methodv.Add("23_3", method)
        ' Picture "21_4" is stored by 23_3, 23_4, 21_2, NEC_6, NEC_9 and NEC_12, six codes in all.
        ' Replacing that picture changes the display of IEC, ERA-listed and NEC buried methods
        ' together.
        method.Add("description_method", "Καλώδια θαμμένα απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("short_description", "Απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("description_method_en", "Cables buried direct in ground with added mechanical protection")
        method.Add("short_description_en", "Direct in ground with added mechanical protection")

        method.Add("m_description_method", "Καλώδια θαμμένα απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("m_short_description", "Απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("m_description_method_en", "Cables buried direct in ground with added mechanical protection")
        method.Add("m_short_description_en", "Direct in ground with added mechanical protection")

        method.Add("id", "73")
        method.Add("m_id", "73")
        method.Add("m_img1", "21_4")
        method.Add("m_img3", "21_4")
        method.Add("img1", "21_4")
        method.Add("img3", "21_4")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Direct in ground with cover")
        method.Add("RefIEC", "D2")

        method = New Hashtable
        methodv.Add("23_4", method)
        method.Add("description_method", "Καλώδια θαμμένα απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("short_description", "Απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("description_method_en", "Cables buried direct in ground with added mechanical protection")
        method.Add("short_description_en", "Direct in ground with added mechanical protection")

        method.Add("m_description_method", "Καλώδια θαμμένα απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("m_short_description", "Απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("m_description_method_en", "Cables buried direct in ground with added mechanical protection")
        method.Add("m_short_description_en", "Direct in ground with added mechanical protection")

        method.Add("id", "73")
        method.Add("m_id", "73")
        method.Add("m_img1", "21_4")
        method.Add("m_img3", "21_4")
        method.Add("img1", "21_4")
        method.Add("img3", "21_4")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Direct in ground with cover")
        method.Add("RefIEC", "D2")

        'Embedded underground
        method = New Hashtable
        methodv.Add("24_1", method)
        method.Add("description_method", "Καλώδια σε σωλήνες θαμμένες στο έδαφος")
        method.Add("short_description", "Σε σωλήνα στο έδαφος")
        ' This is the only description here with a line break (vbCrLf) inside it. Code that
        ' shows descriptions on one line must allow for the break.
        method.Add("description_method_en", "Single-core cables in conduit or in cable ducting in the ground" & vbCrLf & "(IEC 60364-5-52)")
        method.Add("short_description_en", "In underground ducts")
        method.Add("m_description_method", "Καλώδια σε σωλήνες θαμμένες στο έδαφος")
        method.Add("m_short_description", "Σε σωλήνα στο έδαφος")
        method.Add("m_description_method_en", "Cables in underground ducts")
        method.Add("m_short_description_en", "In underground ducts")

        ' Only 24_1 and 22_1 use R_522_8_10, and only 24_1 pairs it with IEC_60364_522_8_10.
        ' Comply values for buried ducts are therefore disjoint from the 522_6 rules used by the
        ' wall, void and insulation entries.
        method.Add("comply", {InstallationMethodComplyEnum.R_522_8_10})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_8_10})

        ' The single-core id "71-IEC" carries a suffix, while the multicore id "70" does not.
        ' Any lookup keyed on id must use the string as stored.
        method.Add("id", "71-IEC")
        method.Add("m_id", "70")
        method.Add("lamda", 0.08)
        method.Add("description_small", "In underground ducts")

        method.Add("m_img3", "24_2")
        method.Add("m_img1", "24_2")

        ' The single-core picture "22_S_IEC" differs from 22_1's "22_S" only by its suffix. The
        ' two are separate keys, so replacing one drawing does not affect the other.
        method.Add("img1", "22_S_IEC")
        method.Add("img3", "22_S_IEC")
        method.Add("RefIEC", "D1")

        'ERA direct in ground
        method = New Hashtable
        ' Although listed after 24_1, 21_1 sits in the same unordered table, so position here
        ' has no effect. Its single-core pictures share "21_S", while its multicore pictures
        ' differ ("21_1" and "21_2").
        methodv.Add("21_1", method)
        method.Add("description_method", "Καλώδια θαμμένα απευθείας στο έδαφος")
        method.Add("short_description", "Απευθείας στο έδαφο")
        method.Add("description_method_en", "Cables buried direct in ground (ERA)")
        method.Add("short_description_en", "Direct in ground (ERA)")

        ' The single-core pictures "21_S" have no "m" counterpart. 22_1 follows the same pattern
        ' with "22_S", and both entries store their multicore pictures under unrelated keys.
        method.Add("img1", "21_S")
        method.Add("img3", "21_S")

        method.Add("m_description_method", "Καλώδια θαμμένα απευθείας στο έδαφος")
        method.Add("m_short_description", "Απευθείας στο έδαφος (ERA)")

        method.Add("m_description_method_en", "Cables buried direct in ground (ERA)")
        method.Add("m_short_description_en", "Direct in ground (ERA)")

        ' Both ids carry the "-ERA" suffix, so they do not match the plain "72" of 23_1.
        method.Add("id", "72-ERA")
        method.Add("m_id", "72-ERA")
        ' The multicore slots differ, "21_1" for m_img1 and "21_2" for m_img3, so the slot a
        ' caller reads decides the drawing. These values match this code and the next code by
        ' text, but here they are picture keys, not method codes.
        method.Add("m_img1", "21_1")
        method.Add("m_img3", "21_2")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Direct in ground")

        method = New Hashtable
        methodv.Add("21_2", method)
        method.Add("description_method", "Καλώδια θαμμένα απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("short_description", "Απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("description_method_en", "Cables buried direct in ground with added mechanical protection")
        method.Add("short_description_en", "Direct in ground with added mechanical protection")

        method.Add("m_description_method", "Καλώδια θαμμένα απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("m_short_description", "Απευθείας στο έδαφος με προσθήκη μηχανικής προστασίας")
        method.Add("m_description_method_en", "Cables buried direct in ground with added mechanical protection")
        method.Add("m_short_description_en", "Direct in ground with added mechanical protection")

        ' 21_2 sits under the ERA heading but carries RefIEC "D2" and the plain reference "73"
        ' shared with 23_3 and 23_4, not an "-ERA" id. It therefore yields the same table
        ' reference as those IEC codes.
        method.Add("id", "73")
        method.Add("m_id", "73")
        method.Add("m_img1", "21_4")
        method.Add("m_img3", "21_4")
        method.Add("img1", "21_4")
        method.Add("img3", "21_4")
        method.Add("lamda", 0.08)
        method.Add("description_small", "Direct in ground with cover")
        method.Add("RefIEC", "D2")

        'Embedded underground
        method = New Hashtable
        ' 22_1 sets comply but not comply_IEC, so reading comply_IEC for this code returns
        ' Nothing.
        methodv.Add("22_1", method)
        method.Add("description_method", "Καλώδια σε σωλήνες θαμμένες στο έδαφος (ERA)")
        method.Add("short_description", "Σε σωλήνα στο έδαφος (ERA)")
        method.Add("description_method_en", "Cables in underground ducts (ERA)")
        method.Add("short_description_en", "In underground ducts (ERA)")

        method.Add("img1", "22_S")
        method.Add("img3", "22_S")

        method.Add("m_description_method", "Καλώδια σε σωλήνες θαμμένες στο έδαφος (ERA)")
        method.Add("m_short_description", "Σε σωλήνα στο έδαφος (ERA)")
        method.Add("m_description_method_en", "Cables in underground ducts (ERA)")
        method.Add("m_short_description_en", "In underground ducts (ERA)")

        method.Add("comply", {InstallationMethodComplyEnum.R_522_8_10})

        ' The numbers match 24_1's "71-IEC" and "70", and only the suffix tells the duct entries
        ' apart as strings. Stripping suffixes before a lookup would make 22_1 and 24_1 resolve to
        ' one pair of references.
        method.Add("id", "71-ERA")
        method.Add("m_id", "70-ERA")
        method.Add("m_img1", "22_1")
        method.Add("m_img3", "22_2")
        method.Add("lamda", 0.08)
        method.Add("description_small", "In underground ducts")

        '100 - Plasterboard ceiling
        method = New Hashtable
        ' 100_1 through 103_1 are multicore only and set NOIEC. Their m_description_method and
        ' m_short_description fields, which hold Greek text in other entries, hold English
        ' here.
        methodv.Add("100_1", method)

        ' 100_1 and 101_1 differ only at the 100mm insulation thickness: 100_1 reads "NOT
        ' exceeding 100mm" and 101_1 reads "exceeding 100mm". No field holds the threshold, so the
        ' distinction is carried by the chosen code and its m_id, "100" or "101".
        method.Add("m_description_method", "Clipped direct to a wooden joist above a plasterboard ceiling with minimum U value of 0.1 W/m2K and with thermal insulation NOT exceeding 100mm in thickness")
        method.Add("m_short_description", "Clipped direct above a plasterboard ceiling")
        method.Add("m_description_method_en", "Clipped direct to a wooden joist above a plasterboard ceiling with a minimum U value of 0.1 W/m2K and with thermal insulation NOT exceeding 100mm in thickness")
        method.Add("m_short_description_en", "Clipped direct above a plasterboard ceiling with insulation up to 100mm")

        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_201, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        method.Add("m_id", "100")
        ' Both plasterboard entries keep lamda 0.09 and description_small "Clipped direct", the
        ' same label as 1_1 and 1_2. The label does not reveal that these codes are multicore
        ' only.
        method.Add("lamda", 0.09)
        ' NOIEC is only ever stored as True. Entries without it leave the key out.
        method.Add("NOIEC", True)

        method.Add("description_small", "Clipped direct")

        '101 - Plasterboard ceiling
        method = New Hashtable
        methodv.Add("101_1", method)

        method.Add("m_description_method", "Clipped direct to a wooden joist above a plasterboard ceiling with minimum U value of 0.1 W/m2K and with thermal insulation exceeding 100mm in thickness")
        method.Add("m_short_description", "Clipped direct above a plasterboard ceiling with insulation over 100mm")
        method.Add("m_description_method_en", "Clipped direct to a wooden joist above a plasterboard ceiling with a minimum U value of 0.1 W/m2K and with thermal insulation exceeding 100mm in thickness")
        method.Add("m_short_description_en", "Clipped direct above a plasterboard ceiling with insulation over 100mm")
        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_201, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        method.Add("m_id", "101")
        method.Add("lamda", 0.09)
        method.Add("NOIEC", True)

        method.Add("description_small", "Clipped direct")

        '102 - Stud wall with insulation
        method = New Hashtable
        methodv.Add("102_1", method)

        ' 102_1 and 103_1 split on whether the cable touches the inner wall surface. Each has an
        ' m_id equal to its code's number ("102" and "103") and shares description_small "In a
        ' stud wall".
        method.Add("m_description_method", "In a stud wall with thermal insulation with a minimum U value of 0.1 W/m2K with the cable touching the inner wall surface")
        method.Add("m_short_description", "In a stud wall with insulation, cable touching the inner wall surface")
        method.Add("m_description_method_en", "In a stud wall with thermal insulation with a minimum U value of 0.1 W/m2K with the cable touching the inner wall surface")
        method.Add("m_short_description_en", "In a stud wall with insulation, touching inner wall")
        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_202, InstallationMethodComplyEnum.R_522_6_203, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        method.Add("m_id", "102")
        method.Add("lamda", 0.09)
        method.Add("NOIEC", True)

        method.Add("description_small", "In a stud wall")
        '103 - Stud wall with insulation
        method = New Hashtable
        methodv.Add("103_1", method)

        method.Add("m_description_method", "In a stud wall with thermal insulation with a minimum U value of 0.1 W/m2K with the cable not touching the inner wall surface")
        method.Add("m_short_description", "In a stud wall with insulation, not touching the wall")
        method.Add("m_description_method_en", "In a stud wall with thermal insulation with a minimum U value of 0.1 W/m2K with the cable not touching the inner wall surface")
        method.Add("m_short_description_en", "In a stud wall with insulation, not touching inner wall")
        method.Add("comply", {InstallationMethodComplyEnum.R_522_6_202, InstallationMethodComplyEnum.R_522_6_203, InstallationMethodComplyEnum.R_522_6_204})
        method.Add("comply_IEC", {InstallationMethodComplyEnum.IEC_60364_522_6})

        method.Add("m_id", "103")
        method.Add("lamda", 0.09)
        method.Add("NOIEC", True)

        method.Add("description_small", "In a stud wall")

        'BTS
        method = New Hashtable
        ' The busbar entry fills both the single-core and multicore wording with the same
        ' text. Its ids are the string "BTS" and its description_small is empty, so code that
        ' shows the label must accept an empty string.
        methodv.Add("999_1", method)
        ' The busbar entry has no picture keys and no comply lists. Its lamda is 0.08, the value
        ' used by the buried and trefoil entries.
        method.Add("m_description_method", "Busbar")
        method.Add("m_short_description", "Busbar")
        method.Add("m_description_method_en", "Busbar")
        method.Add("m_short_description_en", "Busbar")
        method.Add("m_id", "BTS")
        method.Add("description_method", "Busbar")
        method.Add("short_description", "Busbar")
        method.Add("description_method_en", "Busbar")
        method.Add("short_description_en", "Busbar")
        ' "BTS" is not numeric and no other entry uses it. A caller that resolves a table by
        ' reference gets the string "BTS" for either cable type and must handle it before any
        ' numeric or slash-based parsing.
        method.Add("id", "BTS")
        method.Add("lamda", 0.08)
        method.Add("description_small", "")

        'MV
        method = New Hashtable
        ' 117_1 and 117_2 share every multicore field and id "117". They differ only in the
        ' single-core layout text and pictures, and both use lamda 0.13.
        methodv.Add("117_1", method)
        method.Add("description_method", "Καλώδια αραιωμένα και στερεωμένα στον τοίχο μιας ανοικτής ή αεριζόμενης τάφρου σε οριζόντια διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο αραιωμένα ορίζόντια")
        method.Add("description_method_en", "Cables supported on the wall of an open or ventilated infloor concrete trough with spacing")
        method.Add("short_description_en", "Infloor troughs horizontal flat spaced")
        method.Add("img1", "117_1")
        method.Add("img3", "117_1")
        method.Add("m_description_method", "Καλώδια αραιωμένα και στερεωμένα στον τοίχο μιας ανοικτής ή αεριζόμενης τάφρου")
        method.Add("m_short_description", "Καλώδια σε τάφρο αραιωμένα")
        method.Add("m_description_method_en", "Cables supported on the wall of an open or ventilated infloor concrete trough with spacing")
        method.Add("m_short_description_en", "Infloor troughs")

        method.Add("m_img1", "117_4")

        method.Add("m_img3", "117_4")
        method.Add("id", "117")
        method.Add("m_id", "117")
        method.Add("lamda", 0.13)
        ' NOIEC is set on exactly the MV entries 117_1 to 120_3 and the plasterboard and stud-wall
        ' entries 100_1 to 103_1. No NEC entry or lower-numbered IEC entry carries it.
        method.Add("NOIEC", True)
        method.Add("description_small", "Infloor troughs")

        method = New Hashtable
        methodv.Add("117_2", method)
        method.Add("description_method", "Καλώδια αραιωμένα και στερεωμένα στον τοίχο μιας ανοικτής ή αεριζόμενης τάφρου σε κάθετη διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο αραιωμένα κάθετα")
        method.Add("description_method_en", "Cables supported on the wall of an open or ventilated infloor concrete trough with spacing")
        method.Add("short_description_en", "Infloor troughs vertical flat spaced")
        method.Add("img1", "117_2")
        method.Add("img3", "117_2")
        method.Add("m_description_method", "Καλώδια αραιωμένα και στερεωμένα στον τοίχο μιας ανοικτής ή αεριζόμενης τάφρου")
        method.Add("m_short_description", "Καλώδια σε τάφρο αραιωμένα")
        method.Add("m_description_method_en", "Cables supported on the wall of an open or ventilated infloor concrete trough with spacing")
        method.Add("m_short_description_en", "Infloor troughs")

        method.Add("m_img1", "117_4")
        method.Add("m_img3", "117_4")
        method.Add("id", "117")
        method.Add("m_id", "117")
        method.Add("lamda", 0.13)
        method.Add("NOIEC", True)
        method.Add("description_small", "Infloor troughs")

        ' 118_x, 119_x and 120_x follow one pattern. Spaced layouts use lamda 0.13 and trefoil
        ' layouts 0.08, every entry in each group shares one id, and the multicore picture
        ' ends in "_4".
        method = New Hashtable
        ' The trench sizes (450mm x 300mm here, 450mm x 600mm in 119 and 600mm x 760mm in 120)
        ' appear only in the text, not as numbers. The 118 and 119 groups share the 450mm width
        ' and differ in depth.
        methodv.Add("118_1", method)
        method.Add("description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 300mm σε οριζόντια διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο 450mm x 300mm αραιωμένα ορίζόντια")
        method.Add("description_method_en", "Cables in enclosed trench 450mm x 300mm deep (minimum dimensions) including 100mm cover")
        method.Add("short_description_en", "In enclosed trench 450mm x 300mm horizontal flat spaced")
        method.Add("img1", "118_1")

        method.Add("img3", "118_1")

        method.Add("m_description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 300mm")

        method.Add("m_short_description", "Καλώδια σε τάφρο 450mm x 300mm")

        method.Add("m_description_method_en", "Cables in enclosed trench 450mm x 300mm deep (minimum dimensions) including 100mm cover")
        method.Add("m_short_description_en", "In enclosed trench 450mm x 300mm")
        method.Add("m_img1", "118_4")
        method.Add("m_img3", "118_4")
        method.Add("id", "118")
        method.Add("m_id", "118")
        method.Add("lamda", 0.13)
        method.Add("NOIEC", True)
        method.Add("description_small", "In enclosed trench")

        method = New Hashtable
        methodv.Add("118_2", method)
        method.Add("description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 300mm σε τριγωνική διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο 450mm x 300mm τριγωνικά")
        method.Add("description_method_en", "Cables in enclosed trench 450mm x 300mm deep (minimum dimensions) including 100mm cover")
        method.Add("short_description_en", "In enclosed trench 450mm x 300mm trefoil")
        method.Add("img1", "118_2")

        method.Add("img3", "118_2")

        method.Add("m_description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 300mm")

        method.Add("m_short_description", "Καλώδια σε τάφρο 450mm x 300mm")

        method.Add("m_description_method_en", "Cables in enclosed trench 450mm x 300mm deep (minimum dimensions) including 100mm cover")
        method.Add("m_short_description_en", "In enclosed trench 450mm x 300mm")
        method.Add("m_img1", "118_4")
        method.Add("m_img3", "118_4")
        method.Add("id", "118")
        method.Add("m_id", "118")
        method.Add("lamda", 0.08)
        method.Add("NOIEC", True)
        method.Add("description_small", "In enclosed trench")

        method = New Hashtable
        ' 119_1 is the vertical spaced layout of the deeper trench, while 118_1 is horizontal. The
        ' 118 group therefore offers horizontal and trefoil, the 119 group offers vertical and
        ' trefoil, and there is no horizontal code for the 450mm x 600mm trench.
        methodv.Add("119_1", method)
        method.Add("description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 600mm σε κάθετη διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο 450mm x 600mm αραιωμένα κάθετα")
        method.Add("description_method_en", "Cables in enclosed trench 450mm x 600mm deep (minimum dimensions) including 100mm cover")
        method.Add("short_description_en", "In enclosed trench 450mm x 600mm vertical flat spaced")
        method.Add("img1", "119_1")

        method.Add("img3", "119_1")

        method.Add("m_description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 600mm")

        method.Add("m_short_description", "Καλώδια σε τάφρο 450mm x 600mm")

        method.Add("m_description_method_en", "Cables in enclosed trench 450mm x 600mm deep (minimum dimensions) including 100mm cover")
        method.Add("m_short_description_en", "In enclosed trench 450mm x 600mm")
        method.Add("m_img1", "119_4")
        method.Add("m_img3", "119_4")
        method.Add("id", "119")
        method.Add("m_id", "119")
        method.Add("lamda", 0.13)
        method.Add("NOIEC", True)
        method.Add("description_small", "In enclosed trench")

        method = New Hashtable
        methodv.Add("119_2", method)
        method.Add("description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 600mm σε τριγωνική διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο 450mm x 600mm τριγωνικά")
        method.Add("description_method_en", "Cables in enclosed trench 450mm x 600mm deep (minimum dimensions) including 100mm cover")
        method.Add("short_description_en", "In enclosed trench 450mm x 600mm trefoil")
        method.Add("img1", "119_2")

        method.Add("img3", "119_2")

        method.Add("m_description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 450mm x 600mm")

        method.Add("m_short_description", "Καλώδια σε τάφρο 450mm x 600mm")

        method.Add("m_description_method_en", "Cables in enclosed trench 450mm x 600mm deep (minimum dimensions) including 100mm cover")
        method.Add("m_short_description_en", "In enclosed trench 450mm x 600mm")
        method.Add("m_img1", "119_4")
        method.Add("m_img3", "119_4")
        method.Add("id", "119")
        method.Add("m_id", "119")
        method.Add("lamda", 0.08)
        method.Add("NOIEC", True)
        method.Add("description_small", "In enclosed trench")

        method = New Hashtable
        ' 120_x is the only trench group with three layouts, horizontal, vertical and trefoil,
        ' under one id "120".
        methodv.Add("120_1", method)
        ' Every 120_x entry uses reference "120". Besides the wording, only lamda (0.13, 0.13,
        ' 0.08) and the single-core pictures ("120_1" to "120_3") differ among 120_1, 120_2 and
        ' 120_3, and all three share multicore picture "120_4".
        method.Add("description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 600mm x 760mm σε οριζόντια διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο 600mm x 760mm αραιωμένα ορίζόντια")
        method.Add("description_method_en", "Cables in enclosed trench 600mm x 760mm deep (minimum dimensions) including 100mm cover")
        method.Add("short_description_en", "In enclosed trench 600mm x 760mm horizontal flat spaced")
        method.Add("img1", "120_1")

        method.Add("img3", "120_1")

        method.Add("m_description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 600mm x 760mm")

        method.Add("m_short_description", "Καλώδια σε τάφρο 600mm x 760mm")

        method.Add("m_description_method_en", "Cables in enclosed trench 600mm x 760mm deep (minimum dimensions) including 100mm cover")
        method.Add("m_short_description_en", "In enclosed trench 600mm x 760mm")
        method.Add("m_img1", "120_4")
        method.Add("m_img3", "120_4")
        method.Add("id", "120")
        method.Add("m_id", "120")
        method.Add("lamda", 0.13)
        method.Add("NOIEC", True)
        method.Add("description_small", "In enclosed trench")

        method = New Hashtable
        methodv.Add("120_2", method)
        method.Add("description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 600mm x 760mm σε κάθετη διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο 600mm x 760mm αραιωμένα κάθετα")
        method.Add("description_method_en", "Cables in enclosed trench 600mm x 760mm deep (minimum dimensions) including 100mm cover")
        method.Add("short_description_en", "In enclosed trench 600mm x 760mm vertical flat spaced")
        method.Add("img1", "120_2")

        method.Add("img3", "120_2")

        method.Add("m_description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 600mm x 760mm")

        method.Add("m_short_description", "Καλώδια σε τάφρο 600mm x 760mm")

        method.Add("m_description_method_en", "Cables in enclosed trench 600mm x 760mm deep (minimum dimensions) including 100mm cover")
        method.Add("m_short_description_en", "In enclosed trench 600mm x 760mm")
        method.Add("m_img1", "120_4")
        method.Add("m_img3", "120_4")
        method.Add("id", "120")
        method.Add("m_id", "120")
        method.Add("lamda", 0.13)
        method.Add("NOIEC", True)
        method.Add("description_small", "In enclosed trench")

        method = New Hashtable
        methodv.Add("120_3", method)
        method.Add("description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 600mm x 760mm σε τριγωνική διάταξη")
        method.Add("short_description", "Καλώδια σε τάφρο 600mm x 760mm τριγωνικά")
        method.Add("description_method_en", "Cables in enclosed trench 600mm x 760mm deep (minimum dimensions) including 100mm cover")
        method.Add("short_description_en", "In enclosed trench 600mm x 760mm trefoil")
        method.Add("img1", "120_3")

        method.Add("img3", "120_3")

        method.Add("m_description_method", "Καλώδια σε κλειστές τάφρους με ελάχιστες διαστάσεις 600mm x 760mm")

        method.Add("m_short_description", "Καλώδια σε τάφρο 600mm x 760mm")

        method.Add("m_description_method_en", "Cables in enclosed trench 600mm x 760mm deep (minimum dimensions) including 100mm cover")
        method.Add("m_short_description_en", "In enclosed trench 600mm x 760mm")
        method.Add("m_img1", "120_4")
        method.Add("m_img3", "120_4")
        method.Add("id", "120")
        method.Add("m_id", "120")
        method.Add("lamda", 0.08)
        method.Add("NOIEC", True)
        method.Add("description_small", "In enclosed trench")

        'NEC
        method = New Hashtable
        ' NEC entries put the same English text into the Greek and English slots, so switching
        ' language shows no change for them.
        methodv.Add("NEC_1", method)
        ' Each NEC_1 text ends with its section in parentheses, "(NEC 310.16)", and the same
        ' sentence fills all eight wording keys. The full sentence is therefore what any label
        ' slot shows, not a short form.
        method.Add("description_method", "Insulated conductors in raceway (NEC 310.16)")
        method.Add("short_description", "Insulated conductors in raceway (NEC 310.16)")
        method.Add("description_method_en", "Insulated conductors in raceway (NEC 310.16)")
        method.Add("short_description_en", "Insulated conductors in raceway (NEC 310.16)")

        method.Add("m_description_method", "Insulated conductors in raceway (NEC 310.16)")
        method.Add("m_short_description", "Insulated conductors in raceway (NEC 310.16)")
        method.Add("m_description_method_en", "Insulated conductors in raceway (NEC 310.16)")
        method.Add("m_short_description_en", "Insulated conductors in raceway (NEC 310.16)")

        method.Add("img1", "NEC_1")
        method.Add("img3", "NEC_1")
        method.Add("m_img1", "NEC_1m")
        method.Add("m_img3", "NEC_1m")

        ' The id repeats the section named in the text. NEC references stay text because later
        ' entries use "310.17", "310.20", "B.2(1)", "B.2(6)-UF" and "B.2(8)", and the last three
        ' cannot be converted to numbers at all.
        method.Add("id", "310.16")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        ' "In raceway" is also the description_small_nec of 8_1 and the description_small of
        ' NEC_7. An IEC trunking entry and NEC raceway entries can therefore show identical
        ' compact labels.
        method.Add("description_small", "In raceway")
        ' Terminal holds strings ("60", "75", "90"), not numbers, so comparing them as
        ' integers needs a conversion. Insulation_s lists single-core insulation types and
        ' Insulation_m lists multicore ones. Only NEC entries carry these three keys.
        method.Add("Terminal", {"60", "75", "90"})
        ' NEC_1 carries the longest lists: ten single-core insulation names and seven multicore
        ' names. A selection list filled from Insulation_s gets them in array order, because an
        ' array keeps the order written, unlike the outer Hashtable.
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW", "THW", "RHW"})
        ' Insulation names are compared as whole strings. "TC" and "TC-ER" are separate entries,
        ' so a StartsWith or Contains test for "TC" also matches "TC-ER". Names with spaces, such
        ' as "MC - PVC Jacketed", must match exactly, including the spaced hyphen.
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC", "TC-ER", "NM-B", "SER", "SEU"})

        method = New Hashtable
        methodv.Add("NEC_2", method)
        ' NEC_2 uses id "310.17" for single-core and m_id "310.16" for multicore, and the
        ' single-core and multicore texts name different sections to match.
        method.Add("description_method", "Insulated conductors spaced more than one cable diameter on perforated cable tray (NEC 310.17)")
        method.Add("short_description", "Insulated conductors spaced more than one cable diameter on perforated cable tray (NEC 310.17)")
        method.Add("description_method_en", "Insulated conductors spaced more than one cable diameter on perforated cable tray (NEC 310.17)")
        method.Add("short_description_en", "Insulated conductors spaced more than one cable diameter on perforated cable tray (NEC 310.17)")

        method.Add("m_description_method", "Insulated conductors on perforated cable tray (NEC 310.16)")
        method.Add("m_short_description", "Insulated conductors on perforated cable tray (NEC 310.16)")
        method.Add("m_description_method_en", "Insulated conductors on perforated cable tray (NEC 310.16)")
        method.Add("m_short_description_en", "Insulated conductors on perforated cable tray (NEC 310.16)")

        method.Add("img1", "NEC_2")
        method.Add("img3", "NEC_2")
        method.Add("m_img1", "NEC_2m")
        method.Add("m_img3", "NEC_2m")

        method.Add("id", "310.17")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In free air spaced")
        method.Add("Terminal", {"60", "75", "90"})
        ' Compared with NEC_1, NEC_2 drops "THW" and "RHW" from the single-core list, leaving 8
        ' names. It keeps four multicore names: "MC - Standard", "MC - PVC Jacketed", "TC" and
        ' "TC-ER".
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW"})
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC", "TC-ER"})

        method = New Hashtable
        methodv.Add("NEC_3", method)
        ' NEC_3 is the general free-air method. Its pictures "NEC_FA_S" and "NEC_FA_M" use "_S"
        ' and "_M" suffixes for the cable type, not the "m" suffix of NEC_1 and NEC_2.
        method.Add("description_method", "Insulated conductors in free air (NEC 310.17)")
        method.Add("short_description", "Insulated conductors in free air (NEC 310.17)")
        method.Add("description_method_en", "Insulated conductors in free air (NEC 310.17)")
        method.Add("short_description_en", "Insulated conductors in free air (NEC 310.17)")

        method.Add("m_description_method", "Insulated conductors in free air (NEC 310.16)")
        method.Add("m_short_description", "Insulated conductors in free air (NEC 310.16)")
        method.Add("m_description_method_en", "Insulated conductors in free air (NEC 310.16)")
        method.Add("m_short_description_en", "Insulated conductors in free air (NEC 310.16)")

        method.Add("img1", "NEC_FA_S")
        method.Add("img3", "NEC_FA_S")
        method.Add("m_img1", "NEC_FA_M")
        method.Add("m_img3", "NEC_FA_M")

        method.Add("id", "310.17")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        ' "In free air" is also the description_small of 12_1 to 12_3 and NEC_8. The compact label
        ' alone does not show whether a code is an NEC method.
        method.Add("description_small", "In free air")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW"})
        ' NEC_3's multicore list has six names. It leaves out "TC" but keeps "TC-ER", "NM-B",
        ' "SER" and "SEU", so a "TC" multicore cable is offered in raceway under NEC_1 but not in
        ' free air here.
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC-ER", "NM-B", "SER", "SEU"})

        method = New Hashtable
        methodv.Add("NEC_4", method)
        ' NEC_4 is the ladder counterpart of NEC_2. Ids, lamda, Terminal and both insulation lists
        ' are identical, and only the wording and the pictures differ.
        method.Add("description_method", "Insulated conductors spaced more than one cable diameter on ladder (NEC 310.17)")
        method.Add("short_description", "Insulated conductors spaced more than one cable diameter on ladder (NEC 310.17)")
        method.Add("description_method_en", "Insulated conductors spaced more than one cable diameter on ladder (NEC 310.17)")
        method.Add("short_description_en", "Insulated conductors spaced more than one cable diameter on ladder (NEC 310.17)")

        method.Add("m_description_method", "Insulated conductors on ladder (NEC 310.16)")
        method.Add("m_short_description", "Insulated conductors on ladder (NEC 310.16)")
        method.Add("m_description_method_en", "Insulated conductors on ladder (NEC 310.16)")
        method.Add("m_short_description_en", "Insulated conductors on ladder (NEC 310.16)")

        method.Add("img1", "NEC_4")
        method.Add("img3", "NEC_4")
        ' NEC_4 reuses the multicore ladder picture "11_34m" from 11_6 rather than an
        ' NEC-named picture.
        method.Add("m_img1", "11_34m")
        method.Add("m_img3", "11_34m")

        method.Add("id", "310.17")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In free air spaced")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW"})
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC", "TC-ER"})

        'NEC TOUCHING

        method = New Hashtable
        ' NEC_2T and NEC_4T share ids, lamda, Terminal and insulation lists with NEC_2 and
        ' NEC_4. The derating named in the text has no field in this table.
        methodv.Add("NEC_2T", method)
        method.Add("description_method", "Insulated conductors flat touching on perforated cable tray (NEC 310.17, derated as per 392.80(A)(2))")
        method.Add("short_description", "Insulated conductors flat touching on perforated cable tray (NEC 310.17, derated as per 392.80(A)(2))")
        method.Add("description_method_en", "Insulated conductors flat touching on perforated cable tray (NEC 310.17, derated as per 392.80(A)(2))")
        method.Add("short_description_en", "Insulated conductors flat touching on perforated cable tray (NEC 310.17, derated as per 392.80(A)(2))")

        method.Add("m_description_method", "Insulated conductors on perforated cable tray (NEC 310.16)")
        method.Add("m_short_description", "Insulated conductors on perforated cable tray (NEC 310.16)")
        method.Add("m_description_method_en", "Insulated conductors on perforated cable tray (NEC 310.16)")
        method.Add("m_short_description_en", "Insulated conductors on perforated cable tray (NEC 310.16)")

        ' The flat-touching single-core pictures "NEC_TRAY_T" and "NEC_LAD_T" appear only in
        ' NEC_2T and NEC_4T. Their multicore pictures reuse those of NEC_2 ("NEC_2m") and NEC_4
        ' ("11_34m").
        method.Add("img1", "NEC_TRAY_T")
        method.Add("img3", "NEC_TRAY_T")
        method.Add("m_img1", "NEC_2m")
        method.Add("m_img3", "NEC_2m")

        method.Add("id", "310.17")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        ' NEC_2T and NEC_4T both store "In free air flat touching", and NEC_2 and NEC_4 both store
        ' "In free air spaced". The label never says whether the support is a perforated tray or a
        ' ladder.
        method.Add("description_small", "In free air flat touching")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW"})
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC", "TC-ER"})

        method = New Hashtable
        methodv.Add("NEC_4T", method)
        method.Add("description_method", "Insulated conductors flat touching on ladder (NEC 310.17, derated as per 392.80(A)(2))")
        method.Add("short_description", "Insulated conductors flat touching on ladder (NEC 310.17, derated as per 392.80(A)(2))")
        method.Add("description_method_en", "Insulated conductors flat touching on ladder (NEC 310.17, derated as per 392.80(A)(2))")
        method.Add("short_description_en", "Insulated conductors flat touching on ladder (NEC 310.17, derated as per 392.80(A)(2))")

        method.Add("m_description_method", "Insulated conductors on ladder (NEC 310.16)")
        method.Add("m_short_description", "Insulated conductors on ladder (NEC 310.16)")
        method.Add("m_description_method_en", "Insulated conductors on ladder (NEC 310.16)")
        method.Add("m_short_description_en", "Insulated conductors on ladder (NEC 310.16)")

        method.Add("img1", "NEC_LAD_T")
        method.Add("img3", "NEC_LAD_T")
        method.Add("m_img1", "11_34m")
        method.Add("m_img3", "11_34m")

        method.Add("id", "310.17")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In free air flat touching")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW"})
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC", "TC-ER"})

        method = New Hashtable
        methodv.Add("NEC_5", method)
        ' NEC_5 is the only entry with reference "310.20", used for both cable types. It shares
        ' the free-air pictures "E" and "Em" with 12_1.
        method.Add("description_method", "Insulated conductors on a messenger (NEC 310.20)")
        method.Add("short_description", "Insulated conductors on a messenger (NEC 310.20)")
        method.Add("description_method_en", "Insulated conductors on a messenger (NEC 310.20)")
        method.Add("short_description_en", "Insulated conductors on a messenger (NEC 310.20)")

        method.Add("m_description_method", "Insulated conductors on a messenger (NEC 310.20)")
        method.Add("m_short_description", "Insulated conductors on a messenger (NEC 310.20)")
        method.Add("m_description_method_en", "Insulated conductors  on a messenger (NEC 310.20)")
        method.Add("m_short_description_en", "Insulated conductors on a messenger (NEC 310.20)")

        method.Add("img1", "E")
        method.Add("img3", "E")
        method.Add("m_img1", "Em")
        method.Add("m_img3", "Em")

        method.Add("id", "310.20")
        method.Add("m_id", "310.20")
        method.Add("lamda", 0.09)
        method.Add("description_small", "On a messenger")
        ' NEC_5 leaves out "60", so a 60 rating is not offered for this method.
        method.Add("Terminal", {"75", "90"})
        ' NEC_5's single-core list adds "USE-2", which NEC_1 to NEC_4 do not offer, and leaves out
        ' "THHN" and "RHH". Its multicore list keeps "SER" but not "MC - Standard".
        method.Add("Insulation_s", {"THWN-2", "XHHW-2", "USE-2", "RHW-2", "PV Wire", "THWN", "XHHW"})
        method.Add("Insulation_m", {"MC - PVC Jacketed", "TC", "TC-ER", "SER"})

        method = New Hashtable
        methodv.Add("NEC_6", method)
        ' NEC_6 and NEC_9 are the only NEC entries with lamda 0.08, and both use the buried
        ' picture "21_4" in all four slots.
        method.Add("description_method", "Insulated conductors directly buried (NEC 310.16)")
        method.Add("short_description", "Insulated conductors directly buried (NEC 310.16)")
        method.Add("description_method_en", "Insulated conductors directly buried (NEC 310.16)")
        method.Add("short_description_en", "Insulated conductors directly buried (NEC 310.16)")

        method.Add("m_description_method", "Insulated conductors directly buried (NEC 310.16)")
        method.Add("m_short_description", "Insulated conductors directly buried (NEC 310.16)")
        method.Add("m_description_method_en", "Insulated conductors directly buried (NEC 310.16)")
        method.Add("m_short_description_en", "Insulated conductors directly buried (NEC 310.16)")

        method.Add("m_img1", "21_4")
        method.Add("m_img3", "21_4")
        method.Add("img1", "21_4")
        method.Add("img3", "21_4")
        method.Add("lamda", 0.08)
        ' "310.16" is also the id of NEC_1 and NEC_7, the raceway methods. A search by id returns
        ' raceway and buried codes together, and only lamda, pictures and the lists tell them
        ' apart.
        method.Add("id", "310.16")
        method.Add("m_id", "310.16")
        ' NEC_6 and NEC_9 use "Directly buried", the text 23_1 stores as description_small_nec.
        ' 23_1's own description_small is "Direct in ground".
        method.Add("description_small", "Directly buried")
        method.Add("Terminal", {"60", "75", "90"})
        ' The buried entries list only USE types for single-core and UF-B or MC - PVC Jacketed
        ' for multicore, far shorter than the raceway lists.
        method.Add("Insulation_s", {"USE-2", "USE"})
        method.Add("Insulation_m", {"UF-B", "MC - PVC Jacketed"})

        ' NEC_7, NEC_8 and NEC_9 repeat the ids, pictures, lamda, Terminal and insulation
        ' lists of NEC_1, NEC_3 and NEC_6. Only the wording differs, with no section number,
        ' so a list change must be made in both places.
        method = New Hashtable
        methodv.Add("NEC_7", method)
        ' The NEC_7 text leaves out the "(NEC 310.16)" suffix of NEC_1. A filter that looks for a
        ' section number inside descriptions misses NEC_7, NEC_8 and NEC_9, even though their ids
        ' carry it.
        method.Add("description_method", "Insulated conductors in raceway")
        method.Add("short_description", "Insulated conductors in raceway")
        method.Add("description_method_en", "Insulated conductors in raceway")
        method.Add("short_description_en", "Insulated conductors in raceway")

        method.Add("m_description_method", "Insulated conductors in raceway")
        method.Add("m_short_description", "Insulated conductors in raceway")
        method.Add("m_description_method_en", "Insulated conductors in raceway")
        method.Add("m_short_description_en", "Insulated conductors in raceway")

        method.Add("img1", "NEC_1")
        method.Add("img3", "NEC_1")
        method.Add("m_img1", "NEC_1m")
        method.Add("m_img3", "NEC_1m")

        method.Add("id", "310.16")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In raceway")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW", "THW", "RHW"})
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC", "TC-ER", "NM-B", "SER", "SEU"})
        method = New Hashtable
        methodv.Add("NEC_8", method)
        ' NEC_8 uses one sentence for both cable types, "Insulated conductors in free air". Its
        ' ids still split into "310.17" and "310.16" as in NEC_3, so the cable type changes the
        ' reference but not the wording.
        method.Add("description_method", "Insulated conductors in free air")
        method.Add("short_description", "Insulated conductors in free air")
        method.Add("description_method_en", "Insulated conductors in free air")
        method.Add("short_description_en", "Insulated conductors in free air")

        method.Add("m_description_method", "Insulated conductors in free air")
        method.Add("m_short_description", "Insulated conductors in free air")
        method.Add("m_description_method_en", "Insulated conductors in free air")
        method.Add("m_short_description_en", "Insulated conductors in free air")

        method.Add("img1", "NEC_FA_S")
        method.Add("img3", "NEC_FA_S")
        method.Add("m_img1", "NEC_FA_M")
        method.Add("m_img3", "NEC_FA_M")

        method.Add("id", "310.17")
        method.Add("m_id", "310.16")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In free air")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW"})
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC-ER", "NM-B", "SER", "SEU"})

        method = New Hashtable
        methodv.Add("NEC_9", method)
        method.Add("description_method", "Insulated conductors directly buried")
        method.Add("short_description", "Insulated conductors directly buried")
        method.Add("description_method_en", "Insulated conductors directly buried")
        method.Add("short_description_en", "Insulated conductors directly buried")

        method.Add("m_description_method", "Insulated conductors directly buried")
        method.Add("m_short_description", "Insulated conductors directly buried")
        method.Add("m_description_method_en", "Insulated conductors directly buried")
        method.Add("m_short_description_en", "Insulated conductors directly buried")
        method.Add("m_img1", "21_4")
        method.Add("m_img3", "21_4")
        method.Add("img1", "21_4")
        method.Add("img3", "21_4")
        method.Add("lamda", 0.08)
        method.Add("id", "310.16")
        method.Add("m_id", "310.16")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("description_small", "Directly buried")
        method.Add("Insulation_s", {"USE-2", "USE"})
        method.Add("Insulation_m", {"UF-B", "MC - PVC Jacketed"})

        method = New Hashtable
        methodv.Add("NEC_10", method)
        ' NEC_10 has the same pictures and insulation lists as NEC_1, but its ids are
        ' "B.2(1)".
        method.Add("description_method", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")
        method.Add("short_description", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")
        method.Add("description_method_en", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")
        method.Add("short_description_en", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")

        method.Add("m_description_method", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")
        method.Add("m_short_description", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")
        method.Add("m_description_method_en", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")
        method.Add("m_short_description_en", "Insulated conductors in raceway in free air under engineering supervision (NEC B.2(1))")

        method.Add("img1", "NEC_1")
        method.Add("img3", "NEC_1")
        method.Add("m_img1", "NEC_1m")
        method.Add("m_img3", "NEC_1m")

        method.Add("id", "B.2(1)")
        method.Add("m_id", "B.2(1)")
        method.Add("lamda", 0.09)
        ' This label, "In raceway in free air under supervision", and NEC_11's "In underground
        ' electrical ducts under supervision" are far longer than labels such as "In raceway". Any
        ' fixed-width display of description_small must allow for them.
        method.Add("description_small", "In raceway in free air under supervision")
        method.Add("Terminal", {"60", "75", "90"})
        method.Add("Insulation_s", {"THHN", "THWN-2", "XHHW-2", "RHH", "RHW-2", "PV Wire", "THWN", "XHHW", "THW", "RHW"})
        method.Add("Insulation_m", {"MC - Standard", "MC - PVC Jacketed", "TC", "TC-ER", "NM-B", "SER", "SEU"})

        method = New Hashtable
        methodv.Add("NEC_11", method)
        method.Add("description_method", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(7))")
        method.Add("short_description", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(7))")
        method.Add("description_method_en", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(7))")
        method.Add("short_description_en", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(7))")

        method.Add("m_description_method", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(6))")
        method.Add("m_short_description", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(6))")
        method.Add("m_description_method_en", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(6))")
        method.Add("m_short_description_en", "Insulated conductors in underground electrical ducts under engineering supervision - RHO 90 (NEC B.2(6))")

        ' NEC_11 is the only NEC entry whose single-core slots differ: img1 is "22_1" and img3 is
        ' "22_2", and the multicore slots repeat the pair. A reader of img1 and a reader of img3
        ' see different drawings for the same cable.
        method.Add("img1", "22_1")
        method.Add("img3", "22_2")
        method.Add("m_img1", "22_1")
        method.Add("m_img3", "22_2")
        ' The id carries a "-UF" suffix and is the same for single-core and multicore. The
        ' pictures "22_1" and "22_2" are shared with the multicore pictures of 22_1.
        method.Add("id", "B.2(6)-UF")
        method.Add("m_id", "B.2(6)-UF")
        method.Add("lamda", 0.09)
        method.Add("description_small", "In underground electrical ducts under supervision")
        ' Only "75" is offered here.
        method.Add("Terminal", {"75"})
        ' The ten single-core names combine the USE types of the buried entries with raceway types
        ' such as "THW" and "RHW". The multicore list adds "USE URD" and "USE-2 URD", which
        ' otherwise appear only in NEC_12.
        method.Add("Insulation_s", {"THWN-2", "XHHW-2", "USE-2", "RHW-2", "PV Wire", "THWN", "XHHW", "USE", "THW", "RHW"})
        method.Add("Insulation_m", {"MC - PVC Jacketed", "TC", "TC-ER", "USE URD", "USE-2 URD"})

        method = New Hashtable
        methodv.Add("NEC_12", method)

        ' NEC_12 is the supervised form of direct burial. It shares the picture "21_4" and the
        ' single-core list {"USE-2", "USE"} with NEC_6 and NEC_9, but its multicore list has four
        ' names.
        method.Add("description_method", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")
        method.Add("short_description", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")
        method.Add("description_method_en", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")
        method.Add("short_description_en", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")

        method.Add("m_description_method", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")
        method.Add("m_short_description", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")
        method.Add("m_description_method_en", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")
        method.Add("m_short_description_en", "Insulated conductors directly buried under engineering supervision (NEC B.2(8))")

        method.Add("img1", "21_4")
        method.Add("img3", "21_4")
        method.Add("m_img1", "21_4")
        method.Add("m_img3", "21_4")
        ' "B.2(8)" is used for both cable types and by no other code, so a search by this
        ' reference finds NEC_12 alone.
        method.Add("id", "B.2(8)")
        method.Add("m_id", "B.2(8)")
        method.Add("lamda", 0.09)
        method.Add("description_small", "Directly buried under supervision")
        ' NEC_12 offers "60" and "75" only and uses lamda 0.09, where NEC_6 and NEC_9 use
        ' 0.08.
        method.Add("Terminal", {"60", "75"})
        method.Add("Insulation_s", {"USE-2", "USE"})
        method.Add("Insulation_m", {"UF-B", "MC - PVC Jacketed", "USE URD", "USE-2 URD"})

        'FleXbus
        addMethodDescriptionsFleXbus(methodv)

        'Aus-NZS Method Descriptions
        addMethodDescriptionsASNZS(methodv)
        ' Both helper calls above are passed this same table before it is returned, so
        ' whatever they put into it is part of the result. Their keys share one key space with
        ' the codes above.
        Return methodv
    End Function

End Module
