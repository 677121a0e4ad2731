' Builds tag database SQL by combining two XML files: a schema that tells, per module type and
' build, where each item's name, pushbutton targets and sensor addresses sit in module memory, and
' a project file listing each installed module with its address, type, build and memory as a hex
' string. The expected order is the constructor, then CaricaSchemaPerVLP to fill ModuliSchema,
' then CaricaDatabaseXmlVLP to fill DBModuli, then GeneraInsertPunti to fill Inserts. Only after
' that do ReplaceInsertString or ReplaceUpdateString turn each entry of Inserts into SQL text. The
' load methods catch their own exceptions and report them through ErrorCode and ErrorMessage.
' Every lookup slices a module's memory string at offsets from the schema and decodes the hex
' bytes into addresses, bit numbers or names.
Imports System.Xml

Public Class ImportSchemaVlp

    ''' <summary>
    ''' Set only through GestisciErrore; the load methods report failures here instead of throwing,
    ''' so callers must check ErrorCode after each call.
    ''' </summary>
    Public ErrorMessage As String
    Public ErrorCode As ISVLP_ERRORS

    ''' <summary>
    ''' Stored before the existence checks, so the paths stay set even when the constructor stops
    ''' early.
    ''' </summary>
    Private pathXmlSchema As String
    Private pathXmlVlp As String
    ''' <summary>
    ''' Filled by CaricaXmlSchema during construction; CaricaSchemaPerVLP reads the schema file
    ''' again through XmlDocument rather than from this DataSet.
    ''' </summary>
    Public schemaDs As DataSet
    Public vlpDs As DataSet

    ''' <summary>
    ''' Rebuilt by CaricaSchemaPerVLP and searched by CercaModuloSchema by type name and build.
    ''' </summary>
    Public ModuliSchema As List(Of VlpSchemaModule)
    ''' <summary>
    ''' Stays Nothing until CaricaDatabaseXmlVLP replaces it, and CercaAssociazione and
    ''' GeneraInsertPunti iterate it without a check, so they must run after that load.
    ''' </summary>
    Public DBModuli As DBModuli
    ''' <summary>
    ''' Replaced by GeneraInsertPunti; ReplaceInsertString and ReplaceUpdateString also search it to
    ''' turn sensor addresses into point ids, so it must be generated before any controller query is
    ''' built.
    ''' </summary>
    Public Inserts As List(Of Inserimenti)

    ''' <summary>
    ''' Substituted for $ID_DEVICE$ in every insert query; set it before calling
    ''' ReplaceInsertString, since the update templates have no device placeholder.
    ''' </summary>
    Public device As String = "NODEVICE"

    'varaibili per inserimenti
    Protected INS_DI As String = "INSERT INTO TBL_TAGS (ID,DESCRIPTION,ADDRESS,BITPOSITION,TYPE,MIN_RAW,MAX_RAW,MIN_EU,MAX_EU,VAL,ID_DEVICE,NOTES,SWAPBYTES,SWAPBITS,SLAVEID,READSOURCE,AREATYPE,MEMORYTYPE,DEVTYPE,TERMNUMBER,EXNO,TAGAMBIENTE,SCRIPTTOEXECUTE,BCD)VALUES( '$ID$', '$DESCRIPTION$', '$ADDRESS$', -1, '$TYPE$', 0, 0, 0, 0, '0', '$ID_DEVICE$', '', 0, 0, '$SLAVEID$',0,0,0,0,0,0,'',-1,0 ) "
    Protected INS_DO As String = "INSERT INTO TBL_TAGS (ID,DESCRIPTION,ADDRESS,BITPOSITION,TYPE,MIN_RAW,MAX_RAW,MIN_EU,MAX_EU,VAL,ID_DEVICE,NOTES,SWAPBYTES,SWAPBITS,SLAVEID,READSOURCE,AREATYPE,MEMORYTYPE,DEVTYPE,TERMNUMBER,EXNO,TAGAMBIENTE,SCRIPTTOEXECUTE,BCD)VALUES( '$ID$', '$DESCRIPTION$', '$ADDRESS$', -1, '$TYPE$', 0, 0, 0, 0, '0', '$ID_DEVICE$', '', 0, 0, '$SLAVEID$',0,0,0,0,0,0,'',-1,0 ) "
    Protected INS_DIMMER As String = "INSERT INTO TBL_TAGS (ID,DESCRIPTION,ADDRESS,BITPOSITION,TYPE,MIN_RAW,MAX_RAW,MIN_EU,MAX_EU,VAL,ID_DEVICE,NOTES,SWAPBYTES,SWAPBITS,SLAVEID,READSOURCE,AREATYPE,MEMORYTYPE,DEVTYPE,TERMNUMBER,EXNO,TAGAMBIENTE,SCRIPTTOEXECUTE,BCD)VALUES( '$ID$', '$DESCRIPTION$', '$ADDRESS$', -1, '$TYPE$', 0, 0, 0, 0, '0', '$ID_DEVICE$', '', 0, 0, '$SLAVEID$',0,0,0,0,0,0,'',-1,0 ) "
    Protected INS_BLIND As String = "INSERT INTO TBL_TAGS (ID,DESCRIPTION,ADDRESS,BITPOSITION,TYPE,MIN_RAW,MAX_RAW,MIN_EU,MAX_EU,VAL,ID_DEVICE,NOTES,SWAPBYTES,SWAPBITS,SLAVEID,READSOURCE,AREATYPE,MEMORYTYPE,DEVTYPE,TERMNUMBER,EXNO,TAGAMBIENTE,SCRIPTTOEXECUTE,BCD)VALUES( '$ID$', '$DESCRIPTION$', '$ADDRESS$', -1, '$TYPE$', 0, 0, 0, 0, '0', '$ID_DEVICE$', '', 0, 0, '$SLAVEID$',0,0,0,0,0,0,'',-1,0 ) "
    Protected INS_SONDA As String = "INSERT INTO TBL_TAGS (ID,DESCRIPTION,ADDRESS,BITPOSITION,TYPE,MIN_RAW,MAX_RAW,MIN_EU,MAX_EU,VAL,ID_DEVICE,NOTES,SWAPBYTES,SWAPBITS,SLAVEID,READSOURCE,AREATYPE,MEMORYTYPE,DEVTYPE,TERMNUMBER,EXNO,TAGAMBIENTE,SCRIPTTOEXECUTE,BCD)VALUES( '$ID$', '$DESCRIPTION$', '$ADDRESS$', -1, '$TYPE$', 0, 0, 0, 0, '0', '$ID_DEVICE$', '', 0, 0, '$SLAVEID$',0,0,0,0,0,0,'',-1,0 ) "
    Protected INS_TEMP_CONTROLLER As String = "INSERT INTO TBL_TAGS (ID,DESCRIPTION,ADDRESS,BITPOSITION,TYPE,MIN_RAW,MAX_RAW,MIN_EU,MAX_EU,VAL,ID_DEVICE,NOTES,SWAPBYTES,SWAPBITS,SLAVEID,READSOURCE,AREATYPE,MEMORYTYPE,DEVTYPE,TERMNUMBER,EXNO,TAGAMBIENTE,SCRIPTTOEXECUTE,BCD)VALUES( '$ID$', '$DESCRIPTION$', '$ADDRESS$', -1, '$TYPE$', 0, 0, 0, 0, '0', '$ID_DEVICE$', '', 0, 0, '$SLAVEID$',0,0,0,0,0,0,'$TAGAMBIENTE$',-1,0 ) "
    ''' <summary>
    ''' Updates change only description and type, plus the sensor list for temperature controllers,
    ''' and match the row by ID; ReplaceUpdateString fills them.
    ''' </summary>
    Protected UPD_DI As String = "UPDATE TBL_TAGS SET DESCRIPTION='$DESCRIPTION$', TYPE='$TYPE$' WHERE ID='$ID$'"
    Protected UPD_DO As String = "UPDATE TBL_TAGS SET DESCRIPTION='$DESCRIPTION$', TYPE='$TYPE$' WHERE ID='$ID$'"
    Protected UPD_DIMMER As String = "UPDATE TBL_TAGS SET DESCRIPTION='$DESCRIPTION$', TYPE='$TYPE$' WHERE ID='$ID$'"
    Protected UPD_BLIND As String = "UPDATE TBL_TAGS SET DESCRIPTION='$DESCRIPTION$', TYPE='$TYPE$' WHERE ID='$ID$'"
    Protected UPD_SONDA As String = "UPDATE TBL_TAGS SET DESCRIPTION='$DESCRIPTION$', TYPE='$TYPE$' WHERE ID='$ID$'"
    Protected UPD_TEMP_CONTROLLER As String = "UPDATE TBL_TAGS SET DESCRIPTION='$DESCRIPTION$', TYPE='$TYPE$', TAGAMBIENTE='$TAGAMBIENTE$' WHERE ID='$ID$'"

    ''' <summary>
    ''' Checks both files and loads the schema into schemaDs; the lists are created before any
    ''' check, so after a missing file later calls see them empty rather than Nothing.
    ''' </summary>
    Public Sub New(ByVal XmlFileSchema As String, ByVal XmlFileVlp As String)
        pathXmlSchema = XmlFileSchema
        pathXmlVlp = XmlFileVlp
        ErrorMessage = ""
        ModuliSchema = New List(Of VlpSchemaModule)
        Inserts = New List(Of Inserimenti)
        ' Stops at the first missing file, so ErrorCode names only that file and the schema is not
        ' loaded.
        If (Not IO.File.Exists(pathXmlSchema)) Then
            GestisciErrore(ISVLP_ERRORS.FileXmlSchemaNotFound, pathXmlSchema)
            Return
        End If

        If (Not IO.File.Exists(pathXmlVlp)) Then
            GestisciErrore(ISVLP_ERRORS.FileXmlVLPNotFound, pathXmlVlp)
            Return
        End If

        'carico file schema e vlp
        CaricaXmlSchema()
        If (ErrorCode <> ISVLP_ERRORS.NoError) Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Any ReadXml exception becomes LoadXmlSchemaFailed, with the exception and inner exception
    ''' messages as detail.
    ''' </summary>
    Private Sub CaricaXmlSchema()
        schemaDs = New DataSet
        Try
            schemaDs.ReadXml(pathXmlSchema)
        Catch ex As Exception
            GestisciErrore(ISVLP_ERRORS.LoadXmlSchemaFailed, ex.Message & " " & InnerMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as CaricaXmlSchema for the project file, reporting LoadXmlVLP on failure.
    ''' </summary>
    Private Sub CaricaXmlVLP()
        vlpDs = New DataSet
        Try
            vlpDs.ReadXml(pathXmlVlp)
        Catch ex As Exception
            GestisciErrore(ISVLP_ERRORS.LoadXmlVLP, ex.Message & " " & InnerMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Parses the schema into ModuliSchema: each module element becomes a VlpSchemaModule with its
    ''' builds and items, and each item records where its name, pushbuttons and sensors sit in a
    ''' module's memory. Any exception, including a bad number in an attribute, ends the parse and
    ''' is reported as GenericError.
    ''' </summary>
    Public Sub CaricaSchemaPerVLP()
        ' Clears the error state first, so an error left by the constructor does not survive a
        ' successful parse.
        GestisciErrore(ISVLP_ERRORS.NoError, "")
        Try
            Dim schemaXml As New XmlDocument
            schemaXml.Load(pathXmlSchema)

            Dim root As XmlElement = schemaXml.DocumentElement
            Dim modules As XmlNode = Nothing

            ' Names are compared case-insensitively; if several modules elements exist the last
            ' one wins because the loop does not stop, and with none, modules stays Nothing and
            ' the next loop throws into the catch.
            For Each xChild As XmlNode In root.ChildNodes
                If xChild.Name.ToLower() = "modules" Then
                    modules = xChild
                End If
            Next

            ' Cleared before filling, so a parse that fails midway leaves only the modules added
            ' before the exception.
            ModuliSchema.Clear()
            For Each xModule As XmlNode In modules.ChildNodes
                ' Module elements lacking either name or enabled are skipped without any error.
                If (xModule.Name.ToLower() = "module") AndAlso (Not IsNothing(xModule.Attributes("name")) And Not IsNothing(xModule.Attributes("enabled"))) Then
                    Dim moduleSchema As New VlpSchemaModule
                    'carica nome
                    moduleSchema.Name = xModule.Attributes("name").InnerText
                    'carica flag enabled
                    If xModule.Attributes("enabled").InnerText = "1" Then
                        moduleSchema.Enabled = True
                    Else
                        moduleSchema.Enabled = False
                    End If

                    moduleSchema.Build = New List(Of String)
                    If (Not IsNothing(xModule.Attributes("build"))) Then
                        ' The build attribute may list several builds separated by '|', e.g.
                        ' "0100|0101" gives two entries; CercaModuloSchema matches a project
                        ' module's build exactly against any of them.
                        Dim builds() As String = xModule.Attributes("build").InnerText.Split("|"c)
                        For i As Integer = 0 To builds.Length - 1
                            moduleSchema.Build.Add(builds(i))
                        Next
                    Else 'se build è omessa
                        ' A module without build gets the single build "0000", so it matches only
                        ' project modules whose build is exactly that string.
                        moduleSchema.Build.Add("0000")
                    End If

                    moduleSchema.Description = ""
                    If ((Not IsNothing(xModule.Attributes("desc")))) Then
                        moduleSchema.Description = xModule.Attributes("desc").InnerText
                    End If

                    moduleSchema.Items = New List(Of VlpSchemaItem)
                    For Each Xitem As XmlNode In xModule.ChildNodes
                        If (Xitem.Name.ToLower() = "item") Then
                            Dim itemSchema As New VlpSchemaItem
                            ' Items whose type attribute is missing or not one of the three known
                            ' values stay UNKNOWN and are dropped entirely below.
                            itemSchema.Type = VLPSCHEMA_ITEMTYPES.UNKNOWN
                            If (Not IsNothing(Xitem.Attributes("type"))) Then
                                Select Case Xitem.Attributes("type").InnerText.ToLower
                                    Case "channel"
                                        itemSchema.Type = VLPSCHEMA_ITEMTYPES.CHANNEL
                                    Case "input"
                                        itemSchema.Type = VLPSCHEMA_ITEMTYPES.INPUT
                                    Case "temperaturecontroller"
                                        itemSchema.Type = VLPSCHEMA_ITEMTYPES.TEMPERATURECONTROLLER
                                End Select
                            End If

                            If itemSchema.Type <> VLPSCHEMA_ITEMTYPES.UNKNOWN Then
                                ' -1 marks an item without bit_num; it then appears as -1 in
                                ' generated ids, e.g. DOA12BN-1.
                                itemSchema.BitNumber = -1
                                If (Not IsNothing(Xitem.Attributes("bit_num"))) Then
                                    itemSchema.BitNumber = Convert.ToInt32(Xitem.Attributes("bit_num").InnerText)
                                End If

                                itemSchema.MemoryNameAddress = 0
                                itemSchema.MemoryNameLength = 0
                                If (Not IsNothing(Xitem.Attributes("memory_name"))) Then
                                    Dim memoryName As String = Xitem.Attributes("memory_name").InnerText
                                    Dim dashPos As Integer = memoryName.IndexOf("-")
                                    ' The attribute form is HEX-COUNT: the part before the dash is
                                    ' a hex byte offset and the part after a decimal byte count,
                                    ' so "1A-8" gives address 26. A missing dash, or one in first
                                    ' position, leaves address and length at 0, which later yields
                                    ' an empty slice.
                                    If (dashPos > 0) Then
                                        itemSchema.MemoryNameAddress = Long.Parse(memoryName.Substring(0, dashPos), Globalization.NumberStyles.HexNumber)
                                        ' Length is kept in hex characters, two per byte, so
                                        ' "1A-8" gives 16, matching how MemoryMapFind slices the
                                        ' memory string.
                                        itemSchema.MemoryNameLength = Convert.ToInt32(memoryName.Substring(dashPos + 1)) * 2
                                    End If
                                End If

                                If (Not IsNothing(Xitem.Attributes("tagtype"))) Then
                                    itemSchema.TagType = Xitem.Attributes("tagtype").InnerText
                                End If

                                ' Each pushbutton carries two HEX-COUNT locations: one byte
                                ' holding a target module address and one byte whose highest set
                                ' bit is the target bit; CercaAssociazione and
                                ' ControllaSeUtilizzato decode both.
                                For Each Xpb As XmlNode In Xitem.ChildNodes
                                    If (Xpb.Name.ToLower() = "pushbutton") Then
                                        Dim bhema As New VlpSchemaButton
                                        bhema.MemoryAddress = 0
                                        bhema.MemoryAddressLength = 0
                                        bhema.MemoryBitNumber = 0
                                        bhema.MemoryBitNumberLength = 0
                                        If (Not IsNothing(Xpb.Attributes("memory_address"))) Then
                                            Dim memoryAddress As String = Xpb.Attributes("memory_address").InnerText
                                            Dim dashPos As Integer = memoryAddress.IndexOf("-")
                                            If (dashPos > 0) Then
                                                bhema.MemoryAddress = Long.Parse(memoryAddress.Substring(0, dashPos), Globalization.NumberStyles.HexNumber)
                                                bhema.MemoryAddressLength = Convert.ToInt32(memoryAddress.Substring(dashPos + 1)) * 2
                                            End If
                                        End If

                                        If (Not IsNothing(Xpb.Attributes("memory_bitnum"))) Then
                                            Dim memoryBitNumber As String = Xpb.Attributes("memory_bitnum").InnerText
                                            Dim dashPos As Integer = memoryBitNumber.IndexOf("-")
                                            If (dashPos > 0) Then
                                                bhema.MemoryBitNumber = Long.Parse(memoryBitNumber.Substring(0, dashPos), Globalization.NumberStyles.HexNumber)
                                                bhema.MemoryBitNumberLength = Convert.ToInt32(memoryBitNumber.Substring(dashPos + 1)) * 2
                                            End If
                                        End If

                                        itemSchema.PushButtons.Add(bhema)
                                    End If
                                Next

                                ' Sensor entries store only the location of a module address byte,
                                ' read later by CercaSensoriCollegati.
                                itemSchema.Sensors = New List(Of VlpSensorItem)
                                For Each Xsen As XmlNode In Xitem.ChildNodes
                                    If (Xsen.Name.ToLower() = "sensor") Then
                                        Dim sensem As New VlpSensorItem
                                        sensem.MemoryAddress = 0
                                        sensem.MemoryAddressLength = 0
                                        If (Not IsNothing(Xsen.Attributes("memory_address"))) Then
                                            Dim memoryAddress As String = Xsen.Attributes("memory_address").InnerText
                                            Dim dashPos As Integer = memoryAddress.IndexOf("-")
                                            If (dashPos > 0) Then
                                                sensem.MemoryAddress = Long.Parse(memoryAddress.Substring(0, dashPos), Globalization.NumberStyles.HexNumber)
                                                sensem.MemoryAddressLength = Convert.ToInt32(memoryAddress.Substring(dashPos + 1)) * 2
                                            End If
                                        End If

                                        itemSchema.Sensors.Add(sensem)
                                    End If
                                Next

                                moduleSchema.Items.Add(itemSchema)

                            End If ' if type <> unknown
                        End If
                    Next
                    ModuliSchema.Add(moduleSchema)
                End If
            Next

        Catch ex As Exception
            GestisciErrore(ISVLP_ERRORS.GenericError, ex.Message & " " & InnerMessage(ex) & " - Verificare che la sintassi dello schema xml sia corretta!")
        End Try
    End Sub

    ''' <summary>
    ''' Parses the project file into a new DBModuli, one DBModulo per module element under every
    ''' modules element, copying optional attributes and the caption, memory and snapshot child
    ''' texts. A failure before DBModuli is replaced leaves the previous value; a failure inside the
    ''' loop leaves a partly filled new one.
    ''' </summary>
    Public Sub CaricaDatabaseXmlVLP()
        GestisciErrore(ISVLP_ERRORS.NoError, "")
        Try
            Dim vlpXml As New XmlDocument
            vlpXml.Load(pathXmlVlp)

            Dim root As XmlElement = vlpXml.DocumentElement
            If (root.HasChildNodes = True) Then
                Me.DBModuli = New DBModuli
                ' Unlike the schema parse, every modules element is read, not just the last.
                For Each XCaptpm_Modules As XmlNode In root.ChildNodes
                    If (XCaptpm_Modules.Name.ToLower() = "modules") Then
                        For Each Xmodule As XmlNode In XCaptpm_Modules.ChildNodes
                            If (Xmodule.Name.ToLower() = "module") Then
                                Dim modulo As New DBModulo
                                If (Not IsNothing(Xmodule.Attributes("build"))) Then
                                    modulo.Build = Xmodule.Attributes("build").InnerText
                                End If

                                If (Not IsNothing(Xmodule.Attributes("address"))) Then
                                    modulo.Address = Xmodule.Attributes("address").InnerText
                                End If

                                If (Not IsNothing(Xmodule.Attributes("type"))) Then
                                    modulo.Type = Xmodule.Attributes("type").InnerText
                                End If

                                If (Not IsNothing(Xmodule.Attributes("serial"))) Then
                                    modulo.Serial = Xmodule.Attributes("serial").InnerText
                                End If

                                ' Locked is set only when the attribute exists; any value other
                                ' than "1" gives False.
                                If (Not IsNothing(Xmodule.Attributes("locked"))) Then
                                    If (Xmodule.Attributes("locked").InnerText = "1") Then
                                        modulo.Locked = True
                                    Else
                                        modulo.Locked = False
                                    End If
                                End If

                                If (Not IsNothing(Xmodule.Attributes("zone"))) Then
                                    modulo.Zone = Xmodule.Attributes("zone").InnerText
                                End If

                                ' A repeated child element overwrites the earlier one. Memory must
                                ' be the hex string that MemoryMapFind slices, two characters per
                                ' byte.
                                For Each XCaption As XmlNode In Xmodule.ChildNodes
                                    If (XCaption.Name.ToLower = "caption") Then
                                        modulo.Caption = XCaption.InnerText
                                    End If
                                    If (XCaption.Name.ToLower = "memory") Then
                                        modulo.Memory = XCaption.InnerText
                                    End If
                                    If (XCaption.Name.ToLower = "snapshot") Then
                                        modulo.Snapshot = XCaption.InnerText
                                    End If
                                Next

                                Me.DBModuli.Items.Add(modulo)

                            End If
                        Next
                    End If
                Next

            Else
                ' An empty root is turned into an exception so it reaches the same catch and is
                ' reported as GenericError.
                Throw New Exception("File XML progetto bus: nessun figlio nello schema (impossibile caricare i dati); controllare che il file xml sia corretto.")
            End If
        Catch ex As Exception
            GestisciErrore(ISVLP_ERRORS.GenericError, ex.Message & " " & InnerMessage(ex) & " - Verificare che la sintassi del DB xml IPerSet sia corretta!")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the items of other project modules whose pushbuttons point at bit bitnum of the module
    ''' at address addr. For each candidate module it resolves the schema by build and type, reads
    ''' each pushbutton's target address and bit from that module's memory, and adds a
    ''' DatiAssociazione for every match, so one input can yield several entries.
    ''' </summary>
    Public Function CercaAssociazione(ByVal addr As Integer, ByVal bitnum As Integer, ByVal moduloOri As VlpSchemaModule) As List(Of DatiAssociazione)
        Dim lista As New List(Of DatiAssociazione)

        'cerco modulo e associazione
        For Each mod_db As DBModulo In Me.DBModuli.Items
            ' Modules are compared by type, so every project module of the origin's type is
            ' skipped, not only the origin itself.
            If mod_db.Type <> moduloOri.Name Then
                'trovo il modulo nello schema
                Dim mod_schema As VlpSchemaModule = CercaModuloSchema(mod_db.Build, mod_db.Type)
                'se modulo schema rispetto a quel build è vuoto allora continuo
                If mod_schema.Name.Trim() <> "" Then
                    For Each item As VlpSchemaItem In mod_schema.Items
                        If (item.PushButtons.Count > 0) Then
                            For Each mom As VlpSchemaButton In item.PushButtons
                                ' Both slices must be non-empty: a pushbutton lacking
                                ' memory_address or memory_bitnum gives an empty string, which
                                ' Long.Parse rejects, and the exception is not caught here.
                                Dim pb_addr As Integer = HexStringToInt(Me.MemoryMapFind(mom.MemoryAddress, mom.MemoryAddressLength, mod_db.Memory))
                                Dim pb_bitnum As Integer = HexStringToBitNum(Me.MemoryMapFind(mom.MemoryBitNumber, mom.MemoryBitNumberLength, mod_db.Memory))
                                ' An address byte of 255 or more, or a bit byte with no set bit,
                                ' counts as unassigned. For example address byte "0C" and bit byte
                                ' "04" give pb_addr 12 and pb_bitnum 3, matching a call with addr
                                ' 12 and bitnum 3.
                                If (pb_addr < 255 And pb_bitnum > 0) Then
                                    If (pb_addr = addr And pb_bitnum = bitnum) Then
                                        'abbiamo trovato
                                        Dim dati_associazione As New DatiAssociazione
                                        dati_associazione.modulo = mod_db
                                        dati_associazione.moduloSchema = mod_schema
                                        ' The entry carries the address and item bit of the module
                                        ' owning the pushbutton, not those of the target.
                                        dati_associazione.Address = HexStringToInt(mod_db.Address)
                                        dati_associazione.BitNum = item.BitNumber
                                        lista.Add(dati_associazione)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Linear scan without an early exit, so when several schema modules share the name and list
    ''' the build, the last one in ModuliSchema is returned; with no match the result is a fresh
    ''' VlpSchemaModule.
    ''' </summary>
    Public Function CercaModuloSchema(ByVal build As String, ByVal type As String) As VlpSchemaModule
        Dim ms As New VlpSchemaModule
        For Each m In Me.ModuliSchema
            ' Build.Contains is an exact match on list entries, and the name comparison is
            ' case-sensitive.
            If m.Build.Contains(build) And m.Name = type Then
                ms = m
            End If
        Next
        Return ms
    End Function

    ''' <summary>
    ''' Returns the first entry in Inserts whose Indirizzo equals addr, or a fresh Inserimenti that
    ''' callers tell apart by testing Indirizzo against "". Since every point of a module shares the
    ''' module's address, the match is the first point generated for that module.
    ''' </summary>
    Public Function CercaModuloInseritoDaIndirizzo(ByVal addr As String) As Inserimenti
        For Each ins As Inserimenti In Me.Inserts
            If ins.Indirizzo = addr Then
                Return ins
            End If
        Next
        Return New Inserimenti
    End Function

    ''' <summary>
    ''' An item counts as used when at least one of its pushbuttons has an assigned target, by the
    ''' same test as CercaAssociazione; an item without pushbuttons returns False.
    ''' </summary>
    Public Function ControllaSeUtilizzato(ByVal modulo As DBModulo, ByVal item As VlpSchemaItem) As Boolean
        For Each mom As VlpSchemaButton In item.PushButtons
            Dim pb_addr As Integer = HexStringToInt(Me.MemoryMapFind(mom.MemoryAddress, mom.MemoryAddressLength, modulo.Memory))
            Dim pb_bitnum As Integer = HexStringToBitNum(Me.MemoryMapFind(mom.MemoryBitNumber, mom.MemoryBitNumberLength, modulo.Memory))
            If (pb_addr < 255 And pb_bitnum > 0) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Reads each sensor's address byte from the controller's memory and keeps the assigned ones as
    ''' decimal strings, e.g. byte "05" gives "5", the same form GeneraInsertPunti stores in
    ''' Indirizzo, so the later lookup by address can match.
    ''' </summary>
    Public Function CercaSensoriCollegati(ByVal controllore As DBModulo, ByVal item As VlpSchemaItem) As List(Of String)
        Dim lista As New List(Of String)
        For Each sen As VlpSensorItem In item.Sensors
            Dim addr As String = Me.MemoryMapFind(sen.MemoryAddress, sen.MemoryAddressLength, controllore.Memory)
            Dim addr_int As Integer = Me.HexStringToInt(addr)
            ' 255 and above means no sensor is assigned at that slot.
            If (addr_int < 255) Then
                lista.Add(addr_int.ToString())
            End If
        Next

        Return lista
    End Function

    ''' <summary>
    ''' Builds the point list from the loaded project and schema: each item of each matched module
    ''' becomes an Inserimenti keyed by prefix, module address and bit number, according to its
    ''' TagType. With soloUtilizzati set, DI items without an associated pushbutton and DO, DIMMER
    ''' and BLIND items without an assigned pushbutton are left out, while SONDA and
    ''' TEMPERATURECONTROLLER items are always kept. Items with any other TagType produce nothing.
    ''' </summary>
    Public Sub GeneraInsertPunti(ByVal soloUtilizzati As Boolean)
        ' A new list replaces the old one, so references held to the previous Inserts do not see
        ' the new points.
        Inserts = New List(Of Inserimenti)
        For Each modulo As DBModulo In Me.DBModuli.Items
            'trovo il modulo nello schema
            Dim modschema As VlpSchemaModule = CercaModuloSchema(modulo.Build, modulo.Type)
            If modschema.Name.Trim() <> "" Then

                For Each item As VlpSchemaItem In modschema.Items
                    ' The name is decoded for every item, though only the DI, DO, DIMMER and BLIND
                    ' cases use it; an item without memory_name reads an empty slice and gets an
                    ' empty name.
                    Dim nome As String = Me.StringHexMemoryToAsciiString(Me.MemoryMapFind(item.MemoryNameAddress, item.MemoryNameLength, modulo.Memory), True)

                    Dim ins As New Inserimenti
                    'memorizzo punto
                    Select Case item.TagType
                        Case "DI"
                            Dim genera_ins As Boolean = True

                            'controllo se PUSHBUTTON corrispondente è utilizzato
                            Dim lista_associazione = Me.CercaAssociazione(modulo.AddressInt(), item.BitNumber, modschema)
                            If lista_associazione.Count <= 0 Then
                                If soloUtilizzati Then
                                    genera_ins = False
                                End If
                            End If

                            If (genera_ins) Then
                                ' Ids follow prefix + address + "BN" + bit, e.g. AddressInt() 12
                                ' and bit 3 give DIA12BN3; the other cases use DOA, DIMMA, BNDA,
                                ' SDA and TCA.
                                ins.IdPunto = ("DIA" + modulo.AddressInt().ToString() + "BN" + item.BitNumber.ToString())
                                ins.Descrizione = nome
                                ins.Indirizzo = modulo.AddressInt().ToString()
                                ins.NumContatto = item.BitNumber.ToString()
                                ins.Tipo = "DI"
                                'memorizzo punto
                                Me.Inserts.Add(ins)
                            End If

                        Case "DO"
                            Dim genera_ins As Boolean = True

                            'controllo se è utilizzato
                            If soloUtilizzati Then
                                genera_ins = ControllaSeUtilizzato(modulo, item)
                            End If

                            If genera_ins Then
                                ins.IdPunto = "DOA" + modulo.AddressInt().ToString() + "BN" + item.BitNumber.ToString()
                                ins.Descrizione = nome
                                ins.Indirizzo = modulo.AddressInt().ToString()
                                ins.NumContatto = item.BitNumber.ToString()
                                ins.Tipo = "DO"
                                'memorizzo punto
                                Me.Inserts.Add(ins)
                            End If

                        Case "DIMMER"
                            Dim genera_ins As Boolean = True
                            'controllo se è utilizzato
                            If soloUtilizzati Then
                                genera_ins = ControllaSeUtilizzato(modulo, item)
                            End If

                            If genera_ins Then
                                ins.IdPunto = "DIMMA" + modulo.AddressInt().ToString() + "BN" + item.BitNumber.ToString()
                                ins.Descrizione = nome
                                ins.Indirizzo = modulo.AddressInt().ToString()
                                ins.NumContatto = item.BitNumber.ToString()
                                ins.Tipo = "DIMMER"
                                'memorizzo punto
                                Me.Inserts.Add(ins)
                            End If
                        Case "BLIND"
                            Dim genera_ins As Boolean = True
                            'controllo se è utilizzato
                            If soloUtilizzati Then
                                genera_ins = ControllaSeUtilizzato(modulo, item)
                            End If

                            If genera_ins Then
                                ins.IdPunto = "BNDA" + modulo.AddressInt().ToString() + "BN" + item.BitNumber.ToString()
                                ins.Descrizione = nome
                                ins.Indirizzo = modulo.AddressInt().ToString()
                                ins.NumContatto = item.BitNumber.ToString()
                                ins.Tipo = "BLIND"
                                'memorizzo punto
                                Me.Inserts.Add(ins)
                            End If
                        ' SONDA points skip the usage check and take the module caption as
                        ' description instead of the name read from memory.
                        Case "SONDA"
                            ins.IdPunto = "SDA" + modulo.AddressInt().ToString() + "BN" + item.BitNumber.ToString()
                            ins.Descrizione = modulo.Caption
                            ins.Indirizzo = modulo.AddressInt().ToString()
                            ins.NumContatto = item.BitNumber.ToString()
                            ins.Tipo = "SONDA"
                            'memorizzo punto
                            Me.Inserts.Add(ins)

                        Case "TEMPERATURECONTROLLER"
                            ' Sensor addresses are stored now and turned into point ids only when
                            ' the query is built, since the sensor points may be generated after
                            ' this controller.
                            Dim listaSensori As List(Of String) = CercaSensoriCollegati(modulo, item)
                            'agginugiamo punto
                            ins.IdPunto = "TCA" + modulo.AddressInt().ToString() + "BN" + item.BitNumber.ToString()
                            ins.Descrizione = modulo.Caption
                            ins.Indirizzo = modulo.AddressInt().ToString()
                            ' The contact number is fixed at "1" for controllers, while the id
                            ' still uses the item's bit number.
                            ins.NumContatto = "1"
                            ins.Tipo = "TEMPERATURECONTROLLER"
                            For Each inds As String In listaSensori
                                ins.Sensori.Add(inds)
                            Next
                            Me.Inserts.Add(ins)
                    End Select ' select item
                Next ' for each item
            End If ' if schema non vuoto
        Next ' for each modulo
    End Sub

    ''' <summary>
    ''' Renders a hex byte as exactly eight binary digits, e.g. "0C" gives "00001100"; a value above
    ''' 255 makes Convert.ToByte throw.
    ''' </summary>
    Public Function HexByteStringToBinString(ByVal hexstr As String) As String
        Dim bval As Byte = Convert.ToByte(Me.HexStringToInt(hexstr))
        Dim valstr As String = Convert.ToString(bval, 2).PadLeft(8, "0"c)
        Return valstr
    End Function

    ''' <summary>
    ''' Parses as hex into a Long and narrows to Integer, so "FF" gives 255; empty or non-hex text
    ''' throws FormatException, and values beyond Integer range throw on the narrowing.
    ''' </summary>
    Public Function HexStringToInt(ByVal hexstr As String) As Integer
        Return CInt(Long.Parse(hexstr, Globalization.NumberStyles.HexNumber))
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the highest set bit, counted from the least significant:
    ''' "04" gives 3, "80" gives 8, "05" also gives 3 because only the highest bit counts, and "00"
    ''' gives 0, which callers treat as unassigned.
    ''' </summary>
    Public Function HexStringToBitNum(ByVal hexstr As String) As Integer
        Dim bstr As String = HexByteStringToBinString(hexstr)
        Dim bnum As Integer = 0

        For i As Integer = 0 To bstr.Length - 1
            If (bstr(i) = "1") Then
                Return bstr.Length - i
            End If
        Next

        Return bnum
    End Function

    'nuovo metodo basato sull'indirizzo in decimale e la lunghezza in esadecimale (che poi è di 2 char, essendo byte)
    Private Function MemoryMapFind(decAddrIni As String, length As Integer, memory As String) As String
        Dim stringa As String = ""
        ' The start is doubled because memory holds two hex characters per byte, while length is
        ' already in characters; offset 26 with length 16 returns characters 52 to 67. A memory
        ' string too short for the slice makes Substring throw.
        stringa = memory.Substring(Convert.ToInt32(decAddrIni) * 2, length)
        Return stringa
    End Function

    ''' <summary>
    ''' Fills the insert template chosen by Tipo. $SLAVEID$ receives the module address and
    ''' $ADDRESS$ the contact number, so a point with Indirizzo "12" and NumContatto "3" gives
    ''' SLAVEID '12' and ADDRESS '3'. An unknown Tipo yields an empty string.
    ''' </summary>
    Public Function ReplaceInsertString(ByVal inserimento As Inserimenti) As String
        Dim query As String = ""
        Select Case inserimento.Tipo
            Case "DI"
                query = Me.INS_DI
                query = query.Replace("$ID$", inserimento.IdPunto)
                ' Description is the only value passed through SqlText, which doubles single
                ' quotes so the text stays inside its quoted literal.
                query = query.Replace("$DESCRIPTION$", SqlText(inserimento.Descrizione))
                query = query.Replace("$SLAVEID$", inserimento.Indirizzo)
                query = query.Replace("$ADDRESS$", inserimento.NumContatto)
                query = query.Replace("$TYPE$", inserimento.Tipo)
            Case "DO"
                query = Me.INS_DO
                query = query.Replace("$ID$", inserimento.IdPunto)
                query = query.Replace("$DESCRIPTION$", SqlText(inserimento.Descrizione))
                query = query.Replace("$SLAVEID$", inserimento.Indirizzo)
                query = query.Replace("$ADDRESS$", inserimento.NumContatto)
                query = query.Replace("$TYPE$", inserimento.Tipo)
            Case "DIMMER"
                query = Me.INS_DIMMER
                query = query.Replace("$ID$", inserimento.IdPunto)
                query = query.Replace("$DESCRIPTION$", SqlText(inserimento.Descrizione))
                query = query.Replace("$SLAVEID$", inserimento.Indirizzo)
                query = query.Replace("$ADDRESS$", inserimento.NumContatto)
                query = query.Replace("$TYPE$", inserimento.Tipo)
            Case "BLIND"
                query = Me.INS_BLIND
                query = query.Replace("$ID$", inserimento.IdPunto)
                query = query.Replace("$DESCRIPTION$", SqlText(inserimento.Descrizione))
                query = query.Replace("$SLAVEID$", inserimento.Indirizzo)
                query = query.Replace("$ADDRESS$", inserimento.NumContatto)
                query = query.Replace("$TYPE$", inserimento.Tipo)
            Case "SONDA"
                query = Me.INS_SONDA
                query = query.Replace("$ID$", inserimento.IdPunto)
                query = query.Replace("$DESCRIPTION$", SqlText(inserimento.Descrizione))
                query = query.Replace("$SLAVEID$", inserimento.Indirizzo)
                query = query.Replace("$ADDRESS$", inserimento.NumContatto)
                query = query.Replace("$TYPE$", inserimento.Tipo)
            Case "TEMPERATURECONTROLLER"
                query = Me.INS_TEMP_CONTROLLER
                query = query.Replace("$ID$", inserimento.IdPunto)
                query = query.Replace("$DESCRIPTION$", SqlText(inserimento.Descrizione))
                query = query.Replace("$SLAVEID$", inserimento.Indirizzo)
                query = query.Replace("$ADDRESS$", inserimento.NumContatto)
                query = query.Replace("$TYPE$", inserimento.Tipo)
                Dim listaSensoriString As String = ""
                ' Each sensor address becomes the id of the first point generated at that address;
                ' unresolved addresses are dropped and commas go only between found ids, e.g.
                ' found ids SDA5BN1 and SDA7BN1 give "SDA5BN1,SDA7BN1".
                For Each sensAddr As String In inserimento.Sensori
                    'cerco sensore sulla lista degli inserimenti inseriti
                    Dim sens As Inserimenti = Me.CercaModuloInseritoDaIndirizzo(sensAddr)
                    If sens.Indirizzo <> "" Then
                        'ho trovato il sensore trovo il nome
                        If listaSensoriString.Trim() <> "" Then
                            listaSensoriString += ","
                        End If
                        listaSensoriString += sens.IdPunto
                    End If
                Next

                query = query.Replace("$TAGAMBIENTE$", listaSensoriString)
            Case Else
                query = ""
        End Select
        ' Applied after the Select, so every insert type gets the device; on an empty query it
        ' changes nothing.
        query = query.Replace("$ID_DEVICE$", Me.device)

        Return query
    End Function

    'passo in ingresso anche idpunto quello da inserire in query, nel caso di inserimento è uguale a id inserimento
    'nel caso di update è ad esempio so3, mentre id inserimento è innamovibile ed è BND1A5BN127
    Public Function ReplaceUpdateString(ByVal inserimento As Inserimenti, ByVal idPunto As String) As String
        Dim query As String = ""

        Select Case inserimento.Tipo
            Case "DI"
                query = Me.UPD_DI
            Case "DO"
                query = Me.UPD_DO
            Case "DIMMER"
                query = Me.UPD_DIMMER
            Case "BLIND"
                query = Me.UPD_BLIND
            Case "SONDA"
                query = Me.UPD_SONDA
            Case "TEMPERATURECONTROLLER"
                query = Me.UPD_TEMP_CONTROLLER
                Dim listaSensoriString As String = ""
                For Each sensAddr As String In inserimento.Sensori
                    'cerco sensore sulla lista degli inserimenti inseriti
                    Dim sens As Inserimenti = Me.CercaModuloInseritoDaIndirizzo(sensAddr)
                    If sens.Indirizzo <> "" Then
                        'ho trovato il sensore trovo il nome
                        If listaSensoriString.Trim() <> "" Then
                            listaSensoriString += ","
                        End If
                        listaSensoriString += sens.IdPunto
                    End If
                Next
                query = query.Replace("$TAGAMBIENTE$", listaSensoriString)
            Case Else
                query = ""
        End Select
        ' The row is matched by the idPunto argument, not inserimento.IdPunto, and both it and the
        ' description are quote-escaped; for an unknown Tipo these replacements leave the query
        ' empty.
        query = query.Replace("$ID$", SqlText(idPunto))
        query = query.Replace("$DESCRIPTION$", SqlText(inserimento.Descrizione))
        query = query.Replace("$TYPE$", inserimento.Tipo)
        query = query.Trim()
        Return query
    End Function

    ''' <summary>
    ''' Decodes a hex memory slice two characters at a time into characters; e.g. "4142FFFF" gives
    ''' "AB  ", and with trim set the result is "AB".
    ''' </summary>
    Public Function StringHexMemoryToAsciiString(ByVal hexString As String, ByVal trim As Boolean) As String
        Dim txt As String
        Dim bin As String
        txt = ""
        For i As Integer = 1 To Len(hexString) Step 2
            bin = Mid(hexString, i, 2)
            ' Erased bytes read as FF become spaces so trimming removes them; the check is
            ' case-sensitive, so "ff" is decoded as character 255.
            If bin = "FF" Then bin = "20"
            ' Val returns 0 for a pair it cannot read as hex, which Chr turns into a null
            ' character rather than an exception.
            txt = txt & Chr(CInt(Val("&h" & bin)))
        Next i
        If trim = True Then txt = txt.Trim()
        Return txt
    End Function

    ''' <summary>
    ''' Sets the code, picks the fixed message for it and appends the detail in brackets.
    ''' </summary>
    Private Sub GestisciErrore(ByVal errCode As ISVLP_ERRORS, ByVal info As String)
        Me.ErrorCode = errCode
        Select Case errCode
            Case ISVLP_ERRORS.NoError
                Me.ErrorMessage = ""
            Case ISVLP_ERRORS.FileXmlSchemaNotFound
                Me.ErrorMessage = "File XML Schema per VLP non trovato"
            Case ISVLP_ERRORS.FileXmlVLPNotFound
                Me.ErrorMessage = "File XML VLP non trovato"
            Case ISVLP_ERRORS.LoadXmlSchemaFailed
                Me.ErrorMessage = "Caricamento file XML Schema fallito"
            Case ISVLP_ERRORS.LoadXmlVLP
                Me.ErrorMessage = "Caricamento file XML VLP fallito"
            Case ISVLP_ERRORS.GenericError
                Me.ErrorMessage = "Errore generico"
            Case Else
                Me.ErrorMessage = "Errore non gestito"
        End Select
        ' Appended even for NoError, so after a reset ErrorMessage is " []" rather than empty;
        ' test ErrorCode to detect success.
        Me.ErrorMessage &= " [" & info & "]"
    End Sub

    ''' <summary>
    ''' Reads only one level of inner exception and gives an empty string when there is none.
    ''' </summary>
    Private Shared Function InnerMessage(ByVal ex As Exception) As String
        If ex.InnerException Is Nothing Then Return ""
        Return ex.InnerException.Message
    End Function

    ''' <summary>
    ''' Doubles single quotes for use inside a quoted SQL literal, e.g. it's becomes it''s; Nothing
    ''' is returned as is, since calling Replace on it would throw.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

End Class
