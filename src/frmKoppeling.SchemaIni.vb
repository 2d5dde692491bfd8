' Writes a schema.ini file that describes, for a text-file database driver, how up to nine
' delimited text files should be read as tables. The caller passes two parallel arrays: slot i of
' the first holds the section (file) name and slot i of the second holds its Format value. Each
' non-empty name produces one section with fixed header keys followed by a hard-coded,
' position-based column list specific to that slot. The whole file is rebuilt on every call, and
' the Boolean result is the only signal of success.
Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads slots 0 through 8 of sTablename, so that array needs at least nine elements.
    ''' sTableFormats(i) is read only when sTablename(i) is non-empty, so it only has to reach the
    ''' highest used slot. An empty or Nothing name compares equal to "" in VB and skips that
    ''' section. For example, names "a.txt" and "" and "c.txt" in slots 0–2 (with the rest empty)
    ''' give two sections, [a.txt] and [c.txt]. Neither array is modified despite ByRef.
    ''' </summary>
    Private Function MakeSchemaIni(ByRef sIni As String, ByRef sTablename() As String, ByRef sTableFormats() As String) As Boolean
        'maak een schema.ini file aan voor het inlezen van de txt bestanden
        'in ACCESS

        On Error GoTo err_MakeSchemaIni
        'Eerst checken of file bestaat, indien ja, dan verwijderen
        If Dir(sIni, FileAttribute.Normal) <> "" Then
            ' Dir returns an empty string when the path does not exist, so the delete runs only
            ' for an existing file. The new schema therefore never carries sections from an
            ' earlier run.
            Kill(sIni)
        End If
        'schema.ini openen en vullen
        FileOpen(1, sIni, OpenMode.Output, OpenAccess.Write)

        'Table met naam 'Teacher'
        If sTablename(0) <> "" Then
            ' The bracketed section name has to match the text file name the driver opens.
            ' Otherwise these settings are not applied to it.
            PrintLine(1, "[" & sTablename(0) & "]")
            ' With no header row, the first line of the text file is read as data. Column names
            ' come only from the ColN entries below.
            PrintLine(1, "ColNameHeader = False")
            ' The format string is copied verbatim from the caller. For example, "TabDelimited"
            ' yields the line Format=TabDelimited.
            PrintLine(1, "Format=" & sTableFormats(0))
            ' Limits how many rows the driver scans when guessing types. The first two sections
            ' use 500 and the others 10.
            PrintLine(1, "MaxScanRows=500")
            PrintLine(1, "CharacterSet =ANSI")
            ' Numbers in the text are parsed with a period as decimal separator, whatever the
            ' machine's regional settings.
            PrintLine(1, "DecimalSymbol=.")
            ' ColN entries are positional: Col1 maps to the first field of each line, and so on.
            ' Short and Long are integer types, and Text Width caps the field length.
            PrintLine(1, "Col1=Recordtype Short")
            PrintLine(1, "Col2=Veld1 Text Width 255")
            PrintLine(1, "Col3=Veld2 Text Width 255")
            PrintLine(1, "Col4=Veld3 Text Width 255")
            PrintLine(1, "Col5=Veld4 Text Width 255")
            PrintLine(1, "Col6=Veld5 Text Width 255")
            PrintLine(1, "Col7=Veld6 Text Width 255")
            ' The empty line separates this section from the next one written.
            PrintLine(1, "")
        End If

        'Table met naam 'Subject'
        If sTablename(1) <> "" Then
            ' Same header keys as slot 0, but with nine columns instead of seven. Text files for
            ' this slot must have two more fields.
            PrintLine(1, "[" & sTablename(1) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(1))
            PrintLine(1, "MaxScanRows=500")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=Recordtype Short")
            PrintLine(1, "Col2=Veld1 Text Width 255")
            PrintLine(1, "Col3=Veld2 Text Width 255")
            PrintLine(1, "Col4=Veld3 Text Width 255")
            PrintLine(1, "Col5=Veld4 Text Width 255")
            PrintLine(1, "Col6=Veld5 Text Width 255")
            PrintLine(1, "Col7=Veld6 Text Width 255")
            PrintLine(1, "Col8=Veld7 Text Width 255")
            PrintLine(1, "Col9=Veld8 Text Width 255")
            PrintLine(1, "")
        End If

        'Table met naam 'Teacher_Card'
        If sTablename(2) <> "" Then
            ' This section types the identifier columns as Long instead of Text. A non-numeric
            ' value in those positions will not load as text.
            PrintLine(1, "[" & sTablename(2) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(2))
            PrintLine(1, "MaxScanRows=10")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=Recordtype Short")
            PrintLine(1, "Col2=VestigingsID Long")
            PrintLine(1, "Col3=Persoonsnummer Long")
            PrintLine(1, "Col4=Naam Text Width 255")
            PrintLine(1, "Col5=Voorletters Text Width 255")
            PrintLine(1, "Col6=Voorvoegsels Text Width 255")
            PrintLine(1, "Col7=Docentcode Text Width 255")
            PrintLine(1, "Col8=Vakcode Text Width 255")
            PrintLine(1, "Col9=VakcodeID long")
            PrintLine(1, "")
        End If

        'Table met naam 'Student_card'
        If sTablename(3) <> "" Then
            ' At 23 columns, this is the second-longest layout. Field order in the source file
            ' must match Col1–Col23 exactly.
            PrintLine(1, "[" & sTablename(3) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(3))
            PrintLine(1, "MaxScanRows=10")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=Recordtype Short")
            PrintLine(1, "Col2=VestigingsID Long")
            PrintLine(1, "Col3=Persoonsnummer Long")
            PrintLine(1, "Col4=Naam Text Width 255")
            PrintLine(1, "Col5=Voorvoegsels Text Width 255")
            PrintLine(1, "Col6=Roepnaam Text Width 255")
            ' Width 1 limits this field to a single character, as does Col22 below.
            PrintLine(1, "Col7=Geslacht Text Width 1")
            PrintLine(1, "Col8=Lesgroepcode Text Width 255")
            PrintLine(1, "Col9=LesgroepcodeID Long")
            PrintLine(1, "Col10=Opleidingscode Text Width 255")
            PrintLine(1, "Col11=OpleidingscodeID Long")
            PrintLine(1, "Col12=Profielcode Text Width 255")
            PrintLine(1, "Col13=ProfielcodeID Long")
            PrintLine(1, "Col14=Programmacode Text Width 255")
            PrintLine(1, "Col15=ProgrammacodeID Long")
            PrintLine(1, "Col16=Sectorcode Text Width 255")
            PrintLine(1, "Col17=SectorcodeID Long")
            PrintLine(1, "Col18=Pakketcode Text Width 255")
            PrintLine(1, "Col19=PakketcodeID Long")
            PrintLine(1, "Col20=Vakcode Text Width 255")
            PrintLine(1, "Col21=VakcodeID Long")
            PrintLine(1, "Col22=LWO Text Width 1")
            PrintLine(1, "Col23=Oude_leerlingnummer Long")
            PrintLine(1, "")
        End If

        'Table met naam 'Class-Room_1'
        If sTablename(4) <> "" Then
            ' Unlike slots 0–3, this layout starts with a text column rather than Recordtype. The
            ' date parts are split into separate Short columns.
            PrintLine(1, "[" & sTablename(4) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(4))
            PrintLine(1, "MaxScanRows=10")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=Docent Text Width 255")
            PrintLine(1, "Col2=Jaar Short")
            PrintLine(1, "Col3=Maand Short")
            PrintLine(1, "Col4=Dag Short")
            PrintLine(1, "Col5=Uur Short")
            PrintLine(1, "Col6=Vak Text Width 255")
            PrintLine(1, "Col7=Klas Text Width 255")
            PrintLine(1, "Col8=Lokaal Text Width 255")
            PrintLine(1, "Col9=dum1 Text Width 50")
            PrintLine(1, "Col10=dum2 Text Width 50")
            PrintLine(1, "Col11=les Long")
            PrintLine(1, "Col12=dum3 Text Width 50")
            PrintLine(1, "Col13=dum4 Text Width 50")
            PrintLine(1, "Col14=Afdeling Text Width 50")
            PrintLine(1, "")
        End If

        'Table met naam  'Class-Room_3'
        If sTablename(5) <> "" Then
            ' Here the numbering column Lesnr comes first, and the day, hour and begin/end times
            ' are Short integers.
            PrintLine(1, "[" & sTablename(5) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(5))
            PrintLine(1, "MaxScanRows=10")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=Lesnr Long")
            PrintLine(1, "Col2=Klas Text Width 255")
            PrintLine(1, "Col3=Docent Text Width 255")
            PrintLine(1, "Col4=Vak Text Width 255")
            PrintLine(1, "Col5=Lokaal Text Width 255")
            PrintLine(1, "Col6=Dag Short")
            PrintLine(1, "Col7=Uur Short")
            PrintLine(1, "Col8=dum1 Text Width 50")
            PrintLine(1, "Col9=dum2 Text Width 50")
            PrintLine(1, "Col10=dum3 Text Width 50")
            PrintLine(1, "Col11=Begintijd Short")
            PrintLine(1, "Col12=Eindtijd Short")
            PrintLine(1, "")
        End If

        'Table met naam 'Class-Room_4'
        If sTablename(6) <> "" Then
            ' Thirteen columns, mixing one Long lesson number with text fields.
            PrintLine(1, "[" & sTablename(6) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(6))
            PrintLine(1, "MaxScanRows=10")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=leerlingafk Text Width 255")
            PrintLine(1, "Col2=Lesnr Long")
            PrintLine(1, "Col3=Vak Text Width 255")
            PrintLine(1, "Col4=alias_lesnr Text Width 255")
            PrintLine(1, "Col5=Klas Text Width 255")
            PrintLine(1, "Col6=dum1 Text Width 50")
            PrintLine(1, "Col7=dum2 Text Width 50")
            PrintLine(1, "Col8=dum3 Text Width 50")
            PrintLine(1, "Col9=dum4 Text Width 50")
            PrintLine(1, "Col10=Lesnr_alt Text Width 255")
            PrintLine(1, "Col11=Vakken_alt Text Width 255")
            PrintLine(1, "Col12=Gereserveerd Text Width 10")
            PrintLine(1, "Col13=Prioriteiten Text Width 10")
            PrintLine(1, "")
        End If

        'Table met naam 'Class-Room_6'
        If sTablename(7) <> "" Then
            ' The longest layout, with 40 columns. Adding or removing a field in the source file
            ' shifts every later ColN and must be mirrored here.
            PrintLine(1, "[" & sTablename(7) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(7))
            PrintLine(1, "MaxScanRows=10")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=Lesnr Long")
            PrintLine(1, "Col2=Uren_week Short")
            PrintLine(1, "Col3=Uren_week_klas Short")
            PrintLine(1, "Col4=Uren_week_doc Short")
            PrintLine(1, "Col5=Klas Text Width 50")
            PrintLine(1, "Col6=Docent Text Width 50")
            PrintLine(1, "Col7=Vak Text Width 50")
            PrintLine(1, "Col8=Vaklokaal Text Width 50")
            PrintLine(1, "Col9=Statistiek_1_les Text Width 50")
            PrintLine(1, "Col10=Aantal_leerlingen Short")
            PrintLine(1, "Col11=Weekwaarde Text Width 50")
            PrintLine(1, "Col12=Tijdvak Text Width 50")
            PrintLine(1, "Col13=Regeltekst1 Text Width 50")
            PrintLine(1, "Col14=Regelwaarde Text Width 50")
            PrintLine(1, "Col15=Datum_van Text Width 50")
            PrintLine(1, "Col16=Datum_tot Text Width 50")
            PrintLine(1, "Col17=Jaarwaarde Text Width 50")
            PrintLine(1, "Col18=Tekst Text Width 255")
            PrintLine(1, "Col19=Deelnummer Text Width 50")
            PrintLine(1, "Col20=Lokaal Text Width 50")
            PrintLine(1, "Col21=Categorie Text Width 50")
            PrintLine(1, "Col22=Kleur_voorgr Long")
            PrintLine(1, "Col23=Kleur_achtergr Long")
            PrintLine(1, "Col24=CodeX Text Width 50")
            PrintLine(1, "Col25=Vakvolgorde_klas Text Width 50")
            PrintLine(1, "Col26=Vakvolgorde_docent Text Width 50")
            PrintLine(1, "Col27=Klassenbotscode Text Width 50")
            PrintLine(1, "Col28=Dubbeluren_min Short")
            PrintLine(1, "Col29=Dubbeluren_max Short")
            PrintLine(1, "Col30=Blokgrootte Short")
            PrintLine(1, "Col31=Uren_in_lokaal Short")
            PrintLine(1, "Col32=Proiriteit Text Width 50")
            PrintLine(1, "Col33=Statistiek_1_docenten  Text Width 50")
            PrintLine(1, "Col34=Aantal_jongens Short")
            PrintLine(1, "Col35=Aantal_meisjes Short")
            PrintLine(1, "Col36=Waarde_resp_factor Text Width 50")
            PrintLine(1, "Col37=2e_blok Text Width 50")
            PrintLine(1, "Col38=3e_blok Text Width 50")
            PrintLine(1, "Col39=regeltekst_2 Text Width 50")
            PrintLine(1, "Col40=dummy Text Width 50")
            PrintLine(1, "")
        End If

        'Table met naam 'Room_card'
        If sTablename(8) <> "" Then
            ' Smallest layout: two text columns of width 50.
            PrintLine(1, "[" & sTablename(8) & "]")
            PrintLine(1, "ColNameHeader = False")
            PrintLine(1, "Format=" & sTableFormats(8))
            PrintLine(1, "MaxScanRows=10")
            PrintLine(1, "CharacterSet =ANSI")
            PrintLine(1, "DecimalSymbol=.")
            PrintLine(1, "Col1=lokaal Text Width 50")
            PrintLine(1, "Col2=lokaal2 Text Width 50")
            PrintLine(1, "")
        End If
        ' Closes file number 1 so the written content is flushed and the number is free again.
        ' File number 1 must not already be open when this method starts, or FileOpen fails and
        ' the method returns False.
        FileClose(1)
        ' Returning here keeps the success path from falling into the error label below.
        Return True
' Errors from Dir, Kill, FileOpen, PrintLine or an out-of-range array index jump here. The caller
' only sees False, with no error detail.
err_MakeSchemaIni:
        Return False
    End Function

End Class
