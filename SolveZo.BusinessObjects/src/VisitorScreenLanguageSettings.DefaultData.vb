' Builds the default set of visitor-terminal languages in memory. Each of eleven blocks creates
' one VisitorLanguage and gives it an ID, a display name, a "Code" element and a flag image. It
' then fills the object with text through SetElementValue calls that pair a string key with a
' translated string. Keys are either identifier-like names such as LoginButton or an English
' phrase used as its own key. The blocks do not all set the same keys, and the Latvian object
' carries only its code. No object reaches LanguageList until the final Add calls, so an exception
' inside any block leaves the list unchanged by this call.
Imports System.Xml.Serialization
Imports System.Web
Imports System.ComponentModel
Imports SolveZo.BusinessObjects.Language

Partial Public Class VisitorScreenLanguageSettings

#Region " Default DB Data "

    ''' <summary>
    ''' Create Default Visitor Language into VisitorLanguage Table line
    ''' </summary>
    Public Sub CreateDefaultData()

        'Add languages for the visitor terminal form 
#Region "Swedish Language"

        ' The Swedish object is built first and appended first. This block is the only one that
        ' sets "Ask for assistance, click here" and "Register New Visit", so no other language
        ' gets a value for those two keys from this method. Each block works only on its own local
        ' variable, which means editing one language's lines cannot change another language's
        ' object.
        Dim LanguageIdSweVisitor As New VisitorLanguage

        ' ID comes from the LANGID_SWE constant, and each block uses a different LANGID_ name.
        ' This method never compares the IDs it assigns, so if two constants held the same value,
        ' both objects would still be appended and LanguageList would hold two entries with one
        ' ID.
        LanguageIdSweVisitor.ID = LANGID_SWE
        ' This display name is written in Swedish itself. Most other blocks store an English
        ' language name (English, Norwegian, Danish, German, Polish, Finnish, Latvian, Italian),
        ' and two store a country name (Austria, Estonia). The strings are stored exactly as
        ' written, with no normalisation.
        LanguageIdSweVisitor.LanguageDisplayName = "Svenska"
        ' SetElementValue takes the key first and the text second. The same key strings recur
        ' block after block, so renaming a key means renaming it in every block and in whatever
        ' code reads it. A block that keeps the old spelling simply stores its text under a
        ' different name.
        LanguageIdSweVisitor.SetElementValue("Host", "Besöksmottagare")
        LanguageIdSweVisitor.SetElementValue("LoginButton", "Logga in")
        LanguageIdSweVisitor.SetElementValue("LogoutButton", "Logga ut")
        LanguageIdSweVisitor.SetElementValue("ClearformButton", "Rensa fält")
        ' LoginMultipleCheck is one sentence with no placeholder. The company is not inserted into
        ' it; the phrase "same company" is part of the fixed text in every language.
        LanguageIdSweVisitor.SetElementValue("LoginMultipleCheck", "Logga in fler personer från samma företag")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdSweVisitor.SetElementValue("VisitorCompany", "Ditt företag")
        LanguageIdSweVisitor.SetElementValue("VisitorName", "Ditt namn")
        ' The Swedish value quotes the LoginButton caption ('Logga in') inside its own sentence.
        ' The English, Polish and Italian values also quote their LoginButton text word for word.
        ' A new LoginButton caption therefore leaves this sentence naming the old caption until
        ' WebCamInfo is edited in the same block.
        LanguageIdSweVisitor.SetElementValue("WebCamInfo", "En bild kommer att tas när ni trycker på 'Logga in'")
        ' PreviousButton, NextButton, FinishButton and StartButton are set in every block except
        ' Latvian. The Finnish, Estonian and Italian blocks set them in a different order (Next,
        ' Start, Previous, Finish). Each call names its key, so compare blocks key by key, not
        ' line by line.
        LanguageIdSweVisitor.SetElementValue("PreviousButton", "Föregående")
        LanguageIdSweVisitor.SetElementValue("NextButton", "Nästa")
        LanguageIdSweVisitor.SetElementValue("FinishButton", "Slutför")
        LanguageIdSweVisitor.SetElementValue("StartButton", "Starta")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdSweVisitor.SetElementValue("PrebookedVisitors", "Förbokade besökare :")
        ' NewVisitorCbItem and NewVisitorCbItemChooseName are two separate keys. Every block
        ' except Latvian sets both, so a language can word the new-visitor entry and the name
        ' prompt independently of each other.
        LanguageIdSweVisitor.SetElementValue("NewVisitorCbItem", "Ny besökare, ej i listan")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdSweVisitor.SetElementValue("NewVisitorCbItemChooseName", "Välj namn här")
        'This one doesn't exist in any of the tables, so added value for swe 
        LanguageIdSweVisitor.SetElementValue("Question Number :", "Fråga nummer :")
        'Custom values for Login & Logout screens 
        LanguageIdSweVisitor.SetElementValue("Emergency", "För utrymningslista tryck F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdSweVisitor.SetElementValue("PrintingBadgeDialogText", "Utskrift av besöksbricka")
        ' The parking-badge text sits next to the visitor-badge text. Both keys are set in every
        ' block except Latvian, and neither value carries a placeholder for a name or number.
        LanguageIdSweVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Utskrift av parkeringsbricka")
        'Host Image Suggestion
        LanguageIdSweVisitor.SetElementValue("HostImageSuggestionText", "Förslag värdar")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdSweVisitor.SetElementValue("VisitorNotAllowedDialogText", "Går inte att logga in, kontakta ansvarig.")
        'Visitor Properties translation 
        LanguageIdSweVisitor.SetElementValue("VisitorIDNumber", "ID Nummer")
        ' The Visitor* property labels form one group in every block that has texts. Each label is
        ' stored as a finished string with no shared template: Swedish prefixes "Besökares",
        ' Danish appends " - gæst", Polish appends "gościa". A change in wording therefore has to
        ' be made label by label and block by block.
        LanguageIdSweVisitor.SetElementValue("VisitorTelephone", "Besökares Telefon")
        LanguageIdSweVisitor.SetElementValue("VisitorCellPhone", "Besökares Mobiltelefon")
        LanguageIdSweVisitor.SetElementValue("VisitorEmailID", "Besökares E-post")
        LanguageIdSweVisitor.SetElementValue("VisitorDescription", "Besökares Beskrivning")
        LanguageIdSweVisitor.SetElementValue("VisitorDepartment", "Besökares Avdelningen")
        LanguageIdSweVisitor.SetElementValue("VisitorLocation", "Besökares Plats")
        LanguageIdSweVisitor.SetElementValue("VisitorCitizenship", "Besökares Medborgarskap")
        LanguageIdSweVisitor.SetElementValue("VisitorCarRegistrationNo", "Besökares Registreringsnummer")
        ' VisitorIDNumberExist, VisitorIDNumberEnterOrScan and VisitorIDNumberNotFound are whole
        ' sentences rather than field labels. None of them contains a placeholder, so the ID
        ' number itself never appears inside these messages.
        LanguageIdSweVisitor.SetElementValue("VisitorIDNumberExist", "ID numret finns redan sedan tidigare")
        LanguageIdSweVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Ange ditt ID Nummer eller skanna ditt ID kort i läsaren")
        LanguageIdSweVisitor.SetElementValue("VisitorIDNumberNotFound", "SolveZo kunde inte hitta ditt ID Nummer i systemet. Var good kontakta din värd eller reception")
        'FingerScan Prompt Wizard Information Text in swedish language 
        LanguageIdSweVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Fingeravtrycksläsare")
        ' The FingerScanPrompt* keys hold the header and the body of one dialog. The closing line,
        ' the failure line, the refusal line and the close-now link sit under their own keys, so
        ' each line is translated and replaced on its own.
        LanguageIdSweVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Placera fingret i fingeravläsaren. Nästa gång du loggar in, loggar du in med enbart fingeravtrycksläsare")
        ' The Swedish value begins with the seconds unit and a comma, so it only reads as a
        ' sentence when a number is placed before it. English, Danish and Finnish start the same
        ' way, and Italian starts with the unit but has no comma. Norwegian, German, Austria,
        ' Polish and Estonian store a complete phrase with no unit, so one shared prefixing rule
        ' gives a different shape of text per language.
        LanguageIdSweVisitor.SetElementValue("FingerScanPromptDialogCloseText", "sek, tills formuläret stängs")
        LanguageIdSweVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Systemet kunde tyvärr inte läsa ditt fingeravtryck")
        LanguageIdSweVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Du kan inte logga in utan att läsa av ditt fingeravtryck")
        LanguageIdSweVisitor.SetElementValue("ClickHereToCloseNowText", "Klicka här för att stänga nu")
        ' The key FingerScanActivactionText is spelled the same way in every block. Changing its
        ' spelling in one block alone would store that language's text under a separate key.
        LanguageIdSweVisitor.SetElementValue("FingerScanActivactionText", "Fingeravtrycksläsare är aktiverad. Om du registrerat dig tidigare, kan du logga in genom att skanna ditt finger")
        LanguageIdSweVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Ditt ID-kort är redan inläst")
        ' SignHere, SignClear, SignCancel, SignNext and SignInfoText make up the signature-pad
        ' captions. SignCancel holds Swedish text here, while the separate Cancel key further down
        ' holds English. The two cancel captions in this language therefore differ.
        LanguageIdSweVisitor.SetElementValue("SignHere", "Signera här :")
        LanguageIdSweVisitor.SetElementValue("SignClear", "Radera")
        LanguageIdSweVisitor.SetElementValue("SignCancel", "Avbryt")
        LanguageIdSweVisitor.SetElementValue("SignNext", "Nästa")
        LanguageIdSweVisitor.SetElementValue("SignInfoText", "Signera med muspekare eller fingret")

        'Staff Attendance 
        LanguageIdSweVisitor.SetElementValue("EmployeeNo", "Anställningsnummer")
        ' CheckIn holds 'Logga In' with a capital I, while LoginButton and SignIn both hold 'Logga
        ' in'. These are three distinct keys, so each caption changes only where it is set.
        LanguageIdSweVisitor.SetElementValue("CheckIn", "Logga In")
        LanguageIdSweVisitor.SetElementValue("CheckOut", "Logga ut")
        ' ElemId_DetailsButton and StaffMyDetails both hold 'Detaljer' in this block. The ElemId_
        ' prefix is simply part of the key string; those keys live in the same object as the plain
        ' keys, with no separate grouping.
        LanguageIdSweVisitor.SetElementValue("ElemId_DetailsButton", "Detaljer")
        LanguageIdSweVisitor.SetElementValue("StaffPressNameToSignIn", "Klicka på namnet för att stämpla in")
        LanguageIdSweVisitor.SetElementValue("StaffListSearch", "Sök")
        LanguageIdSweVisitor.SetElementValue("StaffCheckInOut", "Logga in/ut")
        LanguageIdSweVisitor.SetElementValue("StaffMyLogsHistory", "Min logg")
        LanguageIdSweVisitor.SetElementValue("StaffAttendanceList", "Närvarolista")
        LanguageIdSweVisitor.SetElementValue("StaffMyDetails", "Detaljer")

        'Emergency List
        LanguageIdSweVisitor.SetElementValue("EmergencyListActivation", "AKTIVERA UTRYMNING")
        ' The three EmergencyList values are upper case in the Swedish, English, Norwegian,
        ' German, Austria, Finnish and Italian blocks. They are mixed or lower case in Danish,
        ' Polish and Estonian. The text is stored as typed, and nothing in this method changes its
        ' case.
        LanguageIdSweVisitor.SetElementValue("EmergencyListExit", "STÄNG")
        LanguageIdSweVisitor.SetElementValue("EmergencyListPrintACopy", "UTSKRIFT AV KOPIA")

        'Language Code
        LanguageIdSweVisitor.SetElementValue("Code", LANG_CODE_SWE)

        'Swedish Words for Buttons (Currently using Native Language )
        LanguageIdSweVisitor.SetElementValue("ElemId_StaffButton", "Anställd")
        ' ElemId_StaffButton and ElemId_VisitorButton hold the two main choice captions.
        ' QueueButton and QueueButtonSmall give a long and a short form of the queue caption side
        ' by side; the German, Austria and Estonian blocks store identical text under both.
        LanguageIdSweVisitor.SetElementValue("ElemId_VisitorButton", "Besökare")
        LanguageIdSweVisitor.SetElementValue("QueueButton", "Könummer")
        LanguageIdSweVisitor.SetElementValue("QueueButtonSmall", "Kö nr")
        LanguageIdSweVisitor.SetElementValue("ElemId_CallButton", "Ring upp")
        ' BackButton and PreviousButton are separate keys with different Swedish texts ('Tillbaka'
        ' and 'Föregående'). Changing one leaves the other untouched.
        LanguageIdSweVisitor.SetElementValue("BackButton", "Tillbaka")
        ' The manual-checkout prompt carries its instruction in brackets inside the same string.
        ' There is no second key for the hint, so every block translates the label and the
        ' bracketed instruction together.
        LanguageIdSweVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Namn (Ange namn och sedan Logga ut)")

        'All behaviour messages 
        LanguageIdSweVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Du är förbokad och registrerad i systemet. Kontakta receptionen för mer information!")

        'Card activation Form 
        LanguageIdSweVisitor.SetElementValue("CloseButton", "Stäng")

        'GDPR translation of buttons and labels 
        LanguageIdSweVisitor.SetElementValue("AgreeButton", "Jag samtycker")
        ' AgreeButton and DisagreeButton are set as a pair in every block except Latvian. Their
        ' texts are independent strings, so a language can show any wording for either choice.
        LanguageIdSweVisitor.SetElementValue("DisagreeButton", "Jag samtycker inte")
        LanguageIdSweVisitor.SetElementValue("EmailForGDPRText", "Maila denna text till:")

        'Form variables
        LanguageIdSweVisitor.SetElementValue("HelpTextLabel", "Skickas när formuläret stängs")

        'Header text
        LanguageIdSweVisitor.SetElementValue("SolveZo", "SolveZo")
        ' The three header keys map to themselves unchanged in every block that sets them, so
        ' these header texts read the same whichever language object is chosen.
        LanguageIdSweVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdSweVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdSweVisitor.SetElementValue("WebCamHeaderTextLable", "Titta in i kameran nedanför denna text")
        ' The number 10 is written literally into this text in every language. Nothing here ties
        ' it to a timer value, so a different countdown length needs this string edited in each
        ' block.
        LanguageIdSweVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto kommer tas inom 10 sekunder")
        LanguageIdSweVisitor.SetElementValue("WebCamConfirmationTextLable", "Är fotot ok?")
        LanguageIdSweVisitor.SetElementValue("WebCamRetakeButton", "Tag om fotot")
        ' WebCamNextButton is a separate key from NextButton. In Swedish it reads 'Klart' while
        ' NextButton reads 'Nästa', so the two next-step captions differ in this language.
        LanguageIdSweVisitor.SetElementValue("WebCamNextButton", "Klart")

        'Queue number
        LanguageIdSweVisitor.SetElementValue("Get ticket here!", "Ta din biljett nedan!")

        'Check in messages
        LanguageIdSweVisitor.SetElementValue("You are not logged in!", "Du är inte inloggad!")


        'Card activation
        LanguageIdSweVisitor.SetElementValue("Card activation", "Aktivera kort")
        ' The key is the full English sentence, including 'To the right' and 'remove card', and
        ' every block has to repeat it character for character. The Swedish and German values
        ' translate it. The English block stores a reworded English sentence, and several other
        ' blocks copy that English value.
        LanguageIdSweVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Aktivera till kort i läsaren här bredvid, vänta på grönt ljust innan kortet avlägsnas.")
        LanguageIdSweVisitor.SetElementValue("Please try again !", "Aktiverades ej, försök igen!")

        'Help Message form
        LanguageIdSweVisitor.SetElementValue("HelpMessage", "Hjälpmeddelande")
        ' HelpMessage and HelpButton are set here and in the English, Norwegian, Danish, German
        ' and Italian blocks only. The Austria, Polish, Finnish, Estonian and Latvian objects
        ' receive no value for either key from this method.
        LanguageIdSweVisitor.SetElementValue("HelpButton", "Hjälp")

        'Queue
        LanguageIdSweVisitor.SetElementValue("Card activation is in process", "Kortaktivering pågår")
        ' This key, set under the Queue heading, exists only in the Swedish block, so the other
        ' ten language objects never hold it.
        LanguageIdSweVisitor.SetElementValue("Ask for assistance, click here", "För assistans klicka här")

        'GDPR
        LanguageIdSweVisitor.SetElementValue("Your mobile number", "Ditt mobilnummer")
        ' Send holds the English word even in this Swedish block. Only the German and Italian
        ' blocks store a translated Send; all other blocks that set it keep 'Send'.
        LanguageIdSweVisitor.SetElementValue("Send", "Send")
        ' GDPRButton holds 'GDPR' in every block that sets it except Italian, which stores 'RGPD'.
        ' The EmailForGDPRText values in several languages use their own local abbreviation even
        ' where this button keeps 'GDPR'.
        LanguageIdSweVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdSweVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The key 'Get Pin Code' and its value 'Get PIN code' differ in capitalisation. Every
        ' block that sets this PIN group stores the same English values, so the PIN prompts come
        ' out in English whatever language object is used.
        LanguageIdSweVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdSweVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        ' The leading asterisk is part of both the key and the value. Whatever displays this
        ' message gets the asterisk from the stored text itself.
        LanguageIdSweVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdSweVisitor.SetElementValue("OK", "OK")
        LanguageIdSweVisitor.SetElementValue("Cancel", "Cancel")

        ' SignIn stores 'Logga in' in Swedish, the same text as LoginButton. Every other block
        ' that sets SignIn stores the literal 'SignIn'.
        LanguageIdSweVisitor.SetElementValue("SignIn", "Logga in")

        'Courier
        LanguageIdSweVisitor.SetElementValue("Courier", "Kurir")


        'Covid-19
        LanguageIdSweVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The COVID certificate texts are English in every block. Swedish is the only block that
        ' translates four of them: Register visit, In/Out with QR, the scanner instructions and
        ' Check In/Out with code.
        LanguageIdSweVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdSweVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdSweVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdSweVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdSweVisitor.SetElementValue("Please scan QR", "Please scan QR")
        ' {0} is a composite-format placeholder, and every block keeps it in both the key and the
        ' value. A String.Format-style call therefore gets the same single slot whichever language
        ' supplies the text. Dropping or renumbering it in one block would change what such a call
        ' produces for that language.
        LanguageIdSweVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdSweVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdSweVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdSweVisitor.SetElementValue("Valid", "Valid")
        ' The denominator 2 is fixed inside the text; only the numerator is the {0} placeholder. A
        ' different total has to be written into the string in each block.
        LanguageIdSweVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdSweVisitor.SetElementValue("Register visit", "Registrera besök")
        LanguageIdSweVisitor.SetElementValue("In/Out with QR", "Skanna QR kod")
        ' The lookup name here is the whole English sentence, punctuation included, so it must be
        ' copied exactly when another block sets it. The Swedish value is a shorter rewording, not
        ' a line-by-line translation.
        LanguageIdSweVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Visa din QR eller streckkod i skannern, se bild. Du kommer höra ett ljud och se ett meddelande på skärmen!")
        LanguageIdSweVisitor.SetElementValue("Check In/Out with code", "Skanna in/ut med QR")
        LanguageIdSweVisitor.SetElementValue("What are you interested in?", "What are you interested in?")


        'Kiosk
        LanguageIdSweVisitor.SetElementValue("Ticket Kiosk", "Könummer")
        ' "Invalid ID number" is a separate key from the VisitorIDNumber* messages above, so
        ' changing those sentences does not change this short kiosk text.
        LanguageIdSweVisitor.SetElementValue("Invalid ID number", "Ogiltigt ID-nummer")

        'SYSTEM GDPR
        LanguageIdSweVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Bakgrundstjänster körs ej, pc som är angiven för bakgrundstjänster är: PCNAME")

        'Courier screen
        LanguageIdSweVisitor.SetElementValue("Courier Name", "Bud namn")
        ' This key has two spaces between its words, while the value has none of that spacing
        ' issue. The English block repeats the key with the same two spaces, so any reader has to
        ' use that exact spelling.
        LanguageIdSweVisitor.SetElementValue("Courier  Company", "Bud företag")
        ' Courier ID Number is the one courier-screen value left in English in this block; the
        ' other Courier field labels hold Swedish text.
        LanguageIdSweVisitor.SetElementValue("Courier ID Number", "Courier ID Number")
        ' Courier TelePhone and the following courier labels mirror the Visitor* labels, but they
        ' are separate keys. Translating one set never fills the other.
        LanguageIdSweVisitor.SetElementValue("Courier TelePhone", "Bud telefon")
        LanguageIdSweVisitor.SetElementValue("Courier CellPhone", "Bud mobil")
        LanguageIdSweVisitor.SetElementValue("Courier Email", "Bud mail")
        LanguageIdSweVisitor.SetElementValue("Courier Description", "Bud beskrivning")
        LanguageIdSweVisitor.SetElementValue("Courier Department", "Bud avdelning")
        LanguageIdSweVisitor.SetElementValue("Courier Location", "Bud placering")
        LanguageIdSweVisitor.SetElementValue("Courier Citizenship", "Bud nationalitet")
        LanguageIdSweVisitor.SetElementValue("Courier Car Registration No", "Bud regisreringsnummer")
        ' The courier-screen keys, from Courier Name to the company-logo prompt, are set only in
        ' the Swedish and English blocks. The other nine objects carry none of them.
        LanguageIdSweVisitor.SetElementValue("Courier Login", "Bud registrera")
        LanguageIdSweVisitor.SetElementValue("Click at the company logo that you want to visit!", "Klicka på företagsloggan nedan, till dem du ska besöka!")
        ' "Register New Visit" is set only here. The English block stores the neighbouring "No
        ' match,register new visit?" key but not this one.
        LanguageIdSweVisitor.SetElementValue("Register New Visit", "Registrera nytt besök")
        ' The key has no space after its comma. Both blocks that set it use that exact form, so a
        ' reader must look it up the same way.
        LanguageIdSweVisitor.SetElementValue("No match,register new visit?", "Ingen match, registrera nytt besök?")

        ' LanguageFlag is assigned from a generated My.Resources property. A resource name that is
        ' not in the project's resources makes this line fail to compile, not fail at run time.
        LanguageIdSweVisitor.LanguageFlag = My.Resources.Resources.flag_swe

#End Region


        'Add languages for the visitor terminal form 
#Region "English Language"

        ' The English object is appended second. Where a key is itself an English phrase, the
        ' value usually equals the key. The exceptions are the RFID sentence, 'Get Pin Code',
        ' 'Courier  Company' and the cloud-sync message: for those, the key is only the name and
        ' the reworded value is what is stored.
        Dim LanguageIdEngVisitor As New VisitorLanguage
        LanguageIdEngVisitor.ID = LANGID_ENG
        LanguageIdEngVisitor.LanguageDisplayName = "English"
        ' Host maps to 'Host Name' here, while other blocks store a single noun or short phrase.
        ' The key is a label name, not the English text shown.
        LanguageIdEngVisitor.SetElementValue("Host", "Host Name")
        LanguageIdEngVisitor.SetElementValue("LoginButton", "Login")
        LanguageIdEngVisitor.SetElementValue("LogoutButton", "Logout")
        LanguageIdEngVisitor.SetElementValue("ClearformButton", "Clear form")
        LanguageIdEngVisitor.SetElementValue("LoginMultipleCheck", "Login for more persons from same company")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdEngVisitor.SetElementValue("VisitorCompany", "Your company")
        LanguageIdEngVisitor.SetElementValue("VisitorName", "Your name")
        ' The English sentence quotes 'Login', the LoginButton value set a few lines earlier. A
        ' new English login caption needs this sentence edited as well.
        LanguageIdEngVisitor.SetElementValue("WebCamInfo", "Your picture will be taken when pressing the 'Login' button")
        LanguageIdEngVisitor.SetElementValue("PreviousButton", "Previous")
        LanguageIdEngVisitor.SetElementValue("NextButton", "Next")
        LanguageIdEngVisitor.SetElementValue("FinishButton", "Finish")
        LanguageIdEngVisitor.SetElementValue("StartButton", "Start")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdEngVisitor.SetElementValue("PrebookedVisitors", "Prebooked Visitors")
        LanguageIdEngVisitor.SetElementValue("NewVisitorCbItem", "Login as new visitor")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdEngVisitor.SetElementValue("NewVisitorCbItemChooseName", "Choose name")
        ' The key keeps a space before its colon, and every block that sets it uses that spacing
        ' in the key. Their values format the colon in different ways.
        LanguageIdEngVisitor.SetElementValue("Question Number :", "Question Number :")
        'Custom values for Login & Logout screens 
        LanguageIdEngVisitor.SetElementValue("Emergency", "For the emergency list press F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdEngVisitor.SetElementValue("PrintingBadgeDialogText", "Printing a visitor's badge")
        LanguageIdEngVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Printing a parking badge")
        'Host Suggestion
        LanguageIdEngVisitor.SetElementValue("HostImageSuggestionText", "Host suggestion")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdEngVisitor.SetElementValue("VisitorNotAllowedDialogText", "Not possible to log in, contact administrator")
        'Visitor Properties translation 
        LanguageIdEngVisitor.SetElementValue("VisitorIDNumber", "ID Number")
        ' The English visitor labels repeat 'Visitor' as a prefix on each string rather than
        ' building it from a shared word, so a wording change is made label by label.
        LanguageIdEngVisitor.SetElementValue("VisitorTelephone", "Visitor Telephone")
        LanguageIdEngVisitor.SetElementValue("VisitorCellPhone", "Visitor Cellphone")
        LanguageIdEngVisitor.SetElementValue("VisitorEmailID", "Visitor Email")
        LanguageIdEngVisitor.SetElementValue("VisitorDescription", "Visitor Description")
        LanguageIdEngVisitor.SetElementValue("VisitorDepartment", "Visitor Department")
        LanguageIdEngVisitor.SetElementValue("VisitorLocation", "Visitor Location")
        LanguageIdEngVisitor.SetElementValue("VisitorCitizenship", "Visitor Citizenship")
        LanguageIdEngVisitor.SetElementValue("VisitorCarRegistrationNo", "Visitor Car Registration No")
        LanguageIdEngVisitor.SetElementValue("VisitorIDNumberExist", "This ID Number already exists.")
        LanguageIdEngVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Enter your ID Number or scan your ID Card")
        LanguageIdEngVisitor.SetElementValue("VisitorIDNumberNotFound", "System could not find your ID Number in the database. Please contact your host")
        'FingerScan Prompt Wizard Information Text in English language 
        LanguageIdEngVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Fingerprint Scan")
        LanguageIdEngVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Put your finger in fingerprint scanner. Next time you login to system you just need to put your finger in fingerprint scanner to sign in")
        ' The English closing line starts with the 'sec,' unit and comma, the same shape as the
        ' Swedish, Danish and Finnish values.
        LanguageIdEngVisitor.SetElementValue("FingerScanPromptDialogCloseText", "sec, form will close")
        LanguageIdEngVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Unable to capture fingerprint image")
        LanguageIdEngVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Scan your finger to log in")
        LanguageIdEngVisitor.SetElementValue("ClickHereToCloseNowText", "Click here to close now")
        LanguageIdEngVisitor.SetElementValue("FingerScanActivactionText", "Fingerprint scanner is activated. If you registered before you can just scan your finger to log onto this system.")
        LanguageIdEngVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "You have already scanned your ID Card")
        ' 'Sign Here :' keeps a space before the colon, as the Swedish and Italian values do. The
        ' Norwegian, Danish, German, Austria, Finnish and Estonian values have no space before it.
        LanguageIdEngVisitor.SetElementValue("SignHere", "Sign Here :")
        LanguageIdEngVisitor.SetElementValue("SignClear", "Clear")
        LanguageIdEngVisitor.SetElementValue("SignCancel", "Cancel")
        LanguageIdEngVisitor.SetElementValue("SignNext", "Next")
        LanguageIdEngVisitor.SetElementValue("SignInfoText", "Sign using mouse or touchpad")

        'Staff Attendance 
        LanguageIdEngVisitor.SetElementValue("EmployeeNo", "Employee No")
        ' CheckIn and CheckOut read 'Check in' and 'Check out' here, distinct from LoginButton
        ' 'Login' and LogoutButton 'Logout'. The staff and visitor screens can therefore carry
        ' different wording for the same action.
        LanguageIdEngVisitor.SetElementValue("CheckIn", "Check in")
        LanguageIdEngVisitor.SetElementValue("CheckOut", "Check out")
        LanguageIdEngVisitor.SetElementValue("ElemId_DetailsButton", "Details")
        LanguageIdEngVisitor.SetElementValue("StaffPressNameToSignIn", "Press name to sign in")
        LanguageIdEngVisitor.SetElementValue("StaffListSearch", "Search")
        LanguageIdEngVisitor.SetElementValue("StaffCheckInOut", "Check in/out")
        LanguageIdEngVisitor.SetElementValue("StaffMyLogsHistory", "My Logs History")
        LanguageIdEngVisitor.SetElementValue("StaffAttendanceList", "Attendance List")
        LanguageIdEngVisitor.SetElementValue("StaffMyDetails", "My Details")

        'Emergency List
        LanguageIdEngVisitor.SetElementValue("EmergencyListActivation", "EMERGENCY ACTIVATION")
        LanguageIdEngVisitor.SetElementValue("EmergencyListExit", "EXIT")
        LanguageIdEngVisitor.SetElementValue("EmergencyListPrintACopy", "PRINT A COPY")

        'Language Code
        LanguageIdEngVisitor.SetElementValue("Code", LANG_CODE_ENG)

        'English Words for Buttons (Currently using Native Language )
        LanguageIdEngVisitor.SetElementValue("ElemId_StaffButton", "Staff")
        LanguageIdEngVisitor.SetElementValue("ElemId_VisitorButton", "Visitor")
        ' QueueButton 'Queue number' and QueueButtonSmall 'Queue' give a long and a short form.
        ' Both keys must be set for a language to have both captions.
        LanguageIdEngVisitor.SetElementValue("QueueButton", "Queue number")
        LanguageIdEngVisitor.SetElementValue("QueueButtonSmall", "Queue")
        LanguageIdEngVisitor.SetElementValue("ElemId_CallButton", "Call")
        LanguageIdEngVisitor.SetElementValue("BackButton", "Back")
        LanguageIdEngVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Name (Enter First and Last Name)")

        'All behaviour messages 
        LanguageIdEngVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "You are prebooked in the system. Please contact reception for further information.")

        'Card activation Form
        LanguageIdEngVisitor.SetElementValue("CloseButton", "Close")

        'GDPR translation of buttons and labels 
        LanguageIdEngVisitor.SetElementValue("AgreeButton", "Agree")
        LanguageIdEngVisitor.SetElementValue("DisagreeButton", "Disagree")
        ' The English EmailForGDPRText ends with a colon. Norwegian, Polish, Finnish and Italian
        ' also end with one, while Danish, German, Austria and Estonian do not.
        LanguageIdEngVisitor.SetElementValue("EmailForGDPRText", "Mail Address for GDPR Information:")

        'Form variables
        LanguageIdEngVisitor.SetElementValue("HelpTextLabel", "Send when form closes")

        'Header text
        LanguageIdEngVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdEngVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdEngVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdEngVisitor.SetElementValue("WebCamHeaderTextLable", "Look in the camera above this text")
        ' The English text writes the countdown as '10 sec'. Like every other block, the number is
        ' part of the string.
        LanguageIdEngVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Photo is taken in 10 sec")
        LanguageIdEngVisitor.SetElementValue("WebCamConfirmationTextLable", "Are you happy with the picture?")
        LanguageIdEngVisitor.SetElementValue("WebCamRetakeButton", "RETAKE")
        ' WebCamRetakeButton and WebCamNextButton are upper case in English, German, Austria,
        ' Finnish and Italian. Swedish, Norwegian, Danish, Polish and Estonian use normal case.
        ' The case is stored as typed.
        LanguageIdEngVisitor.SetElementValue("WebCamNextButton", "NEXT")

        'Queue number:
        LanguageIdEngVisitor.SetElementValue("Get ticket here!", "Get ticket here!")

        'Check in messages
        LanguageIdEngVisitor.SetElementValue("You are not logged in!", "You are not logged in!")

        'Card activation
        LanguageIdEngVisitor.SetElementValue("Card activation", "Card activation")
        ' The value rewrites the key's sentence ('on the right', 'removing card'). The Norwegian,
        ' Danish, Austria, Polish, Finnish and Estonian blocks copy this English value, not the
        ' key text.
        LanguageIdEngVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
        LanguageIdEngVisitor.SetElementValue("Please try again !", "Please try again !")
        ' HelpMessage in English is 'Help Message!', and the Norwegian and Danish blocks store the
        ' same English string under this key.
        LanguageIdEngVisitor.SetElementValue("HelpMessage", "Help Message!")
        LanguageIdEngVisitor.SetElementValue("HelpButton", "Help")

        'Queue
        LanguageIdEngVisitor.SetElementValue("Card activation is in process", "Card activation is in process")

        'GDPR
        LanguageIdEngVisitor.SetElementValue("Your mobile number", "Your mobile number")
        ' Send maps to itself here, and the PIN, COVID and kiosk texts below also map to
        ' themselves. The English block is therefore the reference copy that the untranslated
        ' values elsewhere follow.
        LanguageIdEngVisitor.SetElementValue("Send", "Send")
        LanguageIdEngVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdEngVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        LanguageIdEngVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdEngVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdEngVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdEngVisitor.SetElementValue("OK", "OK")
        ' Cancel duplicates the English SignCancel text 'Cancel', but the two remain separate keys
        ' and can diverge.
        LanguageIdEngVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdEngVisitor.SetElementValue("SignIn", "SignIn")

        'Courier
        LanguageIdEngVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdEngVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        LanguageIdEngVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdEngVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdEngVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdEngVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdEngVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdEngVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdEngVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdEngVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdEngVisitor.SetElementValue("Valid", "Valid")
        LanguageIdEngVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdEngVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdEngVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdEngVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdEngVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        ' "What are you interested in?" has the same English text as key and value in every block.
        ' No block translates it.
        LanguageIdEngVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdEngVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        ' "Invalid ID number" maps to itself in English. Every block except Swedish and Latvian
        ' stores this same English text.
        LanguageIdEngVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        'SYSTEM GDPR
        LanguageIdEngVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Background services is not running, current pc for sync is: PCNAME")

        'Courier screen
        LanguageIdEngVisitor.SetElementValue("Courier Name", "Courier Name")
        ' The English courier key keeps the double space of the Swedish one, while its value uses
        ' a single space. Looking the entry up by its displayed text would therefore not find it.
        LanguageIdEngVisitor.SetElementValue("Courier  Company", "Courier Company")
        LanguageIdEngVisitor.SetElementValue("Courier ID Number", "Courier ID Number")
        LanguageIdEngVisitor.SetElementValue("Courier TelePhone", "Courier Telephone")
        LanguageIdEngVisitor.SetElementValue("Courier CellPhone", "Courier Cellphone")
        LanguageIdEngVisitor.SetElementValue("Courier Email", "Courier Email")
        LanguageIdEngVisitor.SetElementValue("Courier Description", "Courier Description")
        LanguageIdEngVisitor.SetElementValue("Courier Department", "Courier Department")
        LanguageIdEngVisitor.SetElementValue("Courier Location", "Courier Location")
        LanguageIdEngVisitor.SetElementValue("Courier Citizenship", "Courier Citizenship")
        ' The courier labels here map to themselves apart from 'Courier  Company', 'Courier
        ' TelePhone' and 'Courier CellPhone', whose values normalise spacing and case.
        LanguageIdEngVisitor.SetElementValue("Courier Car Registration No", "Courier Car Registration No")
        LanguageIdEngVisitor.SetElementValue("Courier Login", "Courier Login")
        ' "Courier PIN Code" is set only in the English block. The Swedish object, the only other
        ' one with courier-screen keys, has no value for it.
        LanguageIdEngVisitor.SetElementValue("Courier PIN Code", "Courier PIN Code")
        LanguageIdEngVisitor.SetElementValue("Click at the company logo that you want to visit!", "Click at the company logo that you want to visit!")
        LanguageIdEngVisitor.SetElementValue("No match,register new visit?", "No match,register new visit?")

        ' The flag resource names do not follow the LANGID_ suffixes one to one (ENG uses gbr, GER
        ' uses ge, DEN uses dk). The flag for each language has to be read from its own block.
        LanguageIdEngVisitor.LanguageFlag = My.Resources.Resources.flag_gbr

#End Region

        'Add languages for the visitor terminal form 
#Region "Norwegian Language"

        ' Norwegian is appended third. Its block has no courier-screen keys. From the behaviour
        ' message onward most of its values are the English strings, though HelpMessage and
        ' HelpButton are set, also in English.
        Dim LanguageIdNoVisitor As New VisitorLanguage
        LanguageIdNoVisitor.ID = LANGID_NO
        LanguageIdNoVisitor.LanguageDisplayName = "Norwegian"
        LanguageIdNoVisitor.SetElementValue("Host", "Vertsnavn")
        LanguageIdNoVisitor.SetElementValue("LoginButton", "Logg Inn")
        LanguageIdNoVisitor.SetElementValue("LogoutButton", "Logg Ut")
        LanguageIdNoVisitor.SetElementValue("ClearformButton", "Klar form")
        LanguageIdNoVisitor.SetElementValue("LoginMultipleCheck", "Logg inn flere personer fra samme selskap")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdNoVisitor.SetElementValue("VisitorCompany", "Ditt firma")
        LanguageIdNoVisitor.SetElementValue("VisitorName", "Ditt navn")
        LanguageIdNoVisitor.SetElementValue("WebCamInfo", "Et bildet av deg vil bli tatt ved innlogging")
        LanguageIdNoVisitor.SetElementValue("PreviousButton", "Forrige")
        LanguageIdNoVisitor.SetElementValue("NextButton", "Neste")
        LanguageIdNoVisitor.SetElementValue("FinishButton", "Fullfør")
        LanguageIdNoVisitor.SetElementValue("StartButton", "Start")
        'ToolStrip Q&A
        LanguageIdNoVisitor.SetElementValue("PrebookedVisitors", "Forhåndsbestilte besøkende")
        LanguageIdNoVisitor.SetElementValue("NewVisitorCbItem", "Logg inn som ny besøkende")
        LanguageIdNoVisitor.SetElementValue("NewVisitorCbItemChooseName", "Velg navne")
        ' The key keeps the space before the colon, while the Norwegian value has none. Key and
        ' value spacing are independent.
        LanguageIdNoVisitor.SetElementValue("Question Number :", "Spørrsmål Nummer:")
        'Custom values for Login & Logout screens 
        LanguageIdNoVisitor.SetElementValue("Emergency", "Nød-liste press F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdNoVisitor.SetElementValue("PrintingBadgeDialogText", "Printer et besøksbevis")
        LanguageIdNoVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Printer et parkeringsbevis")
        'Host Image Suggestion
        LanguageIdNoVisitor.SetElementValue("HostImageSuggestionText", "Verts forslag")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdNoVisitor.SetElementValue("VisitorNotAllowedDialogText", "Innlogging ikke mulig, kontakt administrator")
        'Visitor Properties translation 
        LanguageIdNoVisitor.SetElementValue("VisitorIDNumber", "ID Nummer")
        LanguageIdNoVisitor.SetElementValue("VisitorTelephone", "Besøkendes Telefon")
        LanguageIdNoVisitor.SetElementValue("VisitorCellPhone", "Besøkendes Mobiltelefon")
        LanguageIdNoVisitor.SetElementValue("VisitorEmailID", "Besøkendes Epost")
        LanguageIdNoVisitor.SetElementValue("VisitorDescription", "Besøkendes Beskrivelse")
        LanguageIdNoVisitor.SetElementValue("VisitorDepartment", "Besøkendes Avdeling")
        LanguageIdNoVisitor.SetElementValue("VisitorLocation", "Besøkendes Plassering")
        LanguageIdNoVisitor.SetElementValue("VisitorCitizenship", "Besøkendes Statsborgerskap")
        LanguageIdNoVisitor.SetElementValue("VisitorCarRegistrationNo", "Besøkendes Bilregistreringsnummer")
        LanguageIdNoVisitor.SetElementValue("VisitorIDNumberExist", "Dette ID Nummeret eksisterer allerede")
        LanguageIdNoVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Skriv inn ditt ID Nummer eller skann ditt ID Kort")
        LanguageIdNoVisitor.SetElementValue("VisitorIDNumberNotFound", "Systemet kunne ikke finne ID Nummeret ditt i databasen. Venligst kontakt en vert")
        'FingerScan Prompt Wizard Information Text in Norwegian language 
        LanguageIdNoVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Fingerprint Skann")
        LanguageIdNoVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Plasser fingeren din på fingerprint skanneren. Neste gang du blir innlogget i systemet trenger du bare å plassere fingeren din på fingerprint skanneren for å logge inn")
        ' The Norwegian closing line has no seconds unit; it is a complete phrase of its own.
        LanguageIdNoVisitor.SetElementValue("FingerScanPromptDialogCloseText", "Vent, skjemaet vil lukkes")
        LanguageIdNoVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Fingeravtrykk bilde ble ikke riktig tatt")
        LanguageIdNoVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Du kan ikke logge deg inn uten å skanne fingeravtrykket ditt")
        LanguageIdNoVisitor.SetElementValue("ClickHereToCloseNowText", "Klikk her for å lukke nå")
        LanguageIdNoVisitor.SetElementValue("FingerScanActivactionText", "Fingerprint skanner er aktivert. Viss du har registrert fingeravtrykket ditt før kan du logge deg inn ved å skanne fingeren din")
        LanguageIdNoVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Du har allerede skannet ditt ID Kort")
        LanguageIdNoVisitor.SetElementValue("SignHere", "Signer Her:")
        LanguageIdNoVisitor.SetElementValue("SignClear", "Fjern Alt")
        LanguageIdNoVisitor.SetElementValue("SignCancel", "Avbryt")
        LanguageIdNoVisitor.SetElementValue("SignNext", "Neste")
        LanguageIdNoVisitor.SetElementValue("SignInfoText", "Signer navn med mus eller touch pad")

        'Staff Attendance 
        LanguageIdNoVisitor.SetElementValue("EmployeeNo", "Ansatt Nummer")
        LanguageIdNoVisitor.SetElementValue("CheckIn", "Sjekk Inn")
        LanguageIdNoVisitor.SetElementValue("CheckOut", "Sjekk Ut")
        LanguageIdNoVisitor.SetElementValue("ElemId_DetailsButton", "Detaljer")
        LanguageIdNoVisitor.SetElementValue("StaffPressNameToSignIn", "Velg navn for å logge inn")
        LanguageIdNoVisitor.SetElementValue("StaffListSearch", "Søk")
        LanguageIdNoVisitor.SetElementValue("StaffCheckInOut", "Sjekk Inn/Ut")
        LanguageIdNoVisitor.SetElementValue("StaffMyLogsHistory", "Min Logg Historikk")
        LanguageIdNoVisitor.SetElementValue("StaffAttendanceList", "Deltakerliste")
        LanguageIdNoVisitor.SetElementValue("StaffMyDetails", "Mine Detaljer")

        'Emergency List
        LanguageIdNoVisitor.SetElementValue("EmergencyListActivation", "NØD AKTIVERING")
        LanguageIdNoVisitor.SetElementValue("EmergencyListExit", "UTGANG")
        LanguageIdNoVisitor.SetElementValue("EmergencyListPrintACopy", "PRINT EN KOPI")

        'Language Code

        LanguageIdNoVisitor.SetElementValue("Code", LANG_CODE_NO)

        'Norvegian Words for Buttons (Currently using Native Language )  
        LanguageIdNoVisitor.SetElementValue("ElemId_StaffButton", "Personalet")
        LanguageIdNoVisitor.SetElementValue("ElemId_VisitorButton", "Besøkende")
        ' QueueButton and QueueButtonSmall differ here ('Kønummer' and 'Kø no'), the same
        ' short-form pattern as the Danish block.
        LanguageIdNoVisitor.SetElementValue("QueueButton", "Kønummer")
        LanguageIdNoVisitor.SetElementValue("QueueButtonSmall", "Kø no")
        LanguageIdNoVisitor.SetElementValue("ElemId_CallButton", "Ring")
        LanguageIdNoVisitor.SetElementValue("BackButton", "Tilbake")
        LanguageIdNoVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Navn (Skriv inn Fornavn og Etternavn)")

        'All behaviour messages
        LanguageIdNoVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "You are prebooked in the system. Please contact reception for further information.")

        'Card activation Form 
        LanguageIdNoVisitor.SetElementValue("CloseButton", "Lukk")

        'GDPR translation of buttons and labels 
        LanguageIdNoVisitor.SetElementValue("AgreeButton", "Bli enige")
        LanguageIdNoVisitor.SetElementValue("DisagreeButton", "Være uenig")
        LanguageIdNoVisitor.SetElementValue("EmailForGDPRText", "Postadresse for GDPR-informasjon:")

        'Form variables
        LanguageIdNoVisitor.SetElementValue("HelpTextLabel", "Sendes når skjemaet er stengt")

        'Header Text 
        LanguageIdNoVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdNoVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdNoVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdNoVisitor.SetElementValue("WebCamHeaderTextLable", "Se i kameraet under denne teksten")
        ' The countdown number 10 appears in the Norwegian text too, as 'sek' after the number.
        LanguageIdNoVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto er tatt på 10 sek")
        LanguageIdNoVisitor.SetElementValue("WebCamConfirmationTextLable", "Er du fornøyd med bildet?")
        LanguageIdNoVisitor.SetElementValue("WebCamRetakeButton", "Ta nytt bilde")
        LanguageIdNoVisitor.SetElementValue("WebCamNextButton", "Gå videre")

        'Queue number:
        LanguageIdNoVisitor.SetElementValue("Get ticket here!", "Ta billetten din nedenfor!")

        'Check in messages
        LanguageIdNoVisitor.SetElementValue("You are not logged in!", "Du er ikke innlogget!")

        'Card activation
        LanguageIdNoVisitor.SetElementValue("Card activation", "Card activation")
        ' This value is the English block's reworded sentence, not the key. If the English wording
        ' changes, this block keeps the old text until it is edited as well.
        LanguageIdNoVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
        LanguageIdNoVisitor.SetElementValue("Please try again !", "Please try again !")
        ' HelpMessage and HelpButton are English strings in this block, identical to the English
        ' object's values.
        LanguageIdNoVisitor.SetElementValue("HelpMessage", "Help Message!")
        LanguageIdNoVisitor.SetElementValue("HelpButton", "Help")

        'Card activation is in process
        LanguageIdNoVisitor.SetElementValue("Card activation is in process", "Kortaktivering er i gang")

        'GDPR
        LanguageIdNoVisitor.SetElementValue("Your mobile number", "Your mobile number")
        ' "Your mobile number" and Send are English here. Only German and Italian store local text
        ' for them.
        LanguageIdNoVisitor.SetElementValue("Send", "Send")
        LanguageIdNoVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdNoVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The Norwegian PIN group is the same English set as every other block, so it adds no
        ' Norwegian wording.
        LanguageIdNoVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdNoVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdNoVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdNoVisitor.SetElementValue("OK", "OK")
        LanguageIdNoVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdNoVisitor.SetElementValue("SignIn", "SignIn")
        'Courier
        LanguageIdNoVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdNoVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The COVID texts here are the English values, the same as in the English block.
        LanguageIdNoVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdNoVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdNoVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdNoVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdNoVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdNoVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdNoVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdNoVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdNoVisitor.SetElementValue("Valid", "Valid")
        LanguageIdNoVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdNoVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdNoVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdNoVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdNoVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdNoVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdNoVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        ' "Invalid ID number" maps to itself here, as in the other blocks that leave it
        ' untranslated.
        LanguageIdNoVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        ' The cloud-sync key maps to itself here, unlike Swedish and English, which reword it. The
        ' literal PCNAME token is present in every value stored for this key.
        LanguageIdNoVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The Norwegian flag resource is flag_no; the object is complete once this is set and
        ' waits for the Add calls at the end.
        LanguageIdNoVisitor.LanguageFlag = My.Resources.Resources.flag_no

#End Region

        'Add languages for the visitor terminal form 
#Region "Danish Language"

        ' Danish is appended fourth. Like Norwegian, it lacks the courier-screen keys and sets
        ' HelpMessage and HelpButton in English. The card-activation texts are English, with 'Card
        ' activation is in process' as the one translated exception.
        Dim LanguageIdDenVisitor As New VisitorLanguage
        LanguageIdDenVisitor.ID = LANGID_DEN
        LanguageIdDenVisitor.LanguageDisplayName = "Danish"
        LanguageIdDenVisitor.SetElementValue("Host", "Vært")
        LanguageIdDenVisitor.SetElementValue("LoginButton", "Log på")
        LanguageIdDenVisitor.SetElementValue("LogoutButton", "Log ud")
        LanguageIdDenVisitor.SetElementValue("ClearformButton", "Ryd formular")
        LanguageIdDenVisitor.SetElementValue("LoginMultipleCheck", "Log flere på fra samme virksomhed")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdDenVisitor.SetElementValue("VisitorCompany", "Virksomhed")
        LanguageIdDenVisitor.SetElementValue("VisitorName", "Navn")
        LanguageIdDenVisitor.SetElementValue("WebCamInfo", "Billedet bliver taget når log på knappen aktivires")
        LanguageIdDenVisitor.SetElementValue("PreviousButton", "Forrige")
        LanguageIdDenVisitor.SetElementValue("NextButton", "Næste")
        LanguageIdDenVisitor.SetElementValue("FinishButton", "Færdig eller slut")
        LanguageIdDenVisitor.SetElementValue("StartButton", "Start")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdDenVisitor.SetElementValue("PrebookedVisitors", "Forregistreret gæst")
        LanguageIdDenVisitor.SetElementValue("NewVisitorCbItem", "Log på som ny gæst")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdDenVisitor.SetElementValue("NewVisitorCbItemChooseName", "Vælg navn")
        ' The Danish "Question Number :" value has no space before its colon, while the key keeps
        ' one.
        LanguageIdDenVisitor.SetElementValue("Question Number :", "Spørgsmåls nummer:")
        'Custom values for Login & Logout screens 
        LanguageIdDenVisitor.SetElementValue("Emergency", "Nødliste pres F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdDenVisitor.SetElementValue("PrintingBadgeDialogText", "Udskriv gæste skilt")
        LanguageIdDenVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Udskriv parkeringsskilt")
        'Host Image Suggestion 
        LanguageIdDenVisitor.SetElementValue("HostImageSuggestionText", "Vært forslag")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdDenVisitor.SetElementValue("VisitorNotAllowedDialogText", "Ikke muligt at log på, kontakt administrator")
        'Visitor Properties translation 
        LanguageIdDenVisitor.SetElementValue("VisitorIDNumber", "ID nummer")
        ' The Danish visitor labels put the field first and then ' - gæst'. They are finished
        ' strings like the other blocks' labels, with nothing shared between them.
        LanguageIdDenVisitor.SetElementValue("VisitorTelephone", "Telefon - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorCellPhone", "Mobilnummer - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorEmailID", "Email - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorDescription", "Beskrivelse - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorDepartment", "Afdeling - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorLocation", "Lokation - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorCitizenship", "Statsborgeskab - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorCarRegistrationNo", "Bil reg. Nr. - gæst")
        LanguageIdDenVisitor.SetElementValue("VisitorIDNumberExist", "dette ID nummer eksisterer allerede")
        LanguageIdDenVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Angiv dit ID nummer eller skan dit ID kort")
        LanguageIdDenVisitor.SetElementValue("VisitorIDNumberNotFound", "Systemet kunne ikke finde dit ID nummer i database. Venligst kontakt din vært")
        'FingerScan Prompt Wizard Information Text in Danish language
        LanguageIdDenVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Skan fingeraftryk")
        LanguageIdDenVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Placere din finger på fingeraftryksskanner. Næste gang du logger ind i systemet, skal du blot placere din finger på fingeraftryksskanner for at logge ind")
        ' The Danish closing line starts with 'sek,' and depends on a number before it, like
        ' Swedish, English and Finnish.
        LanguageIdDenVisitor.SetElementValue("FingerScanPromptDialogCloseText", "sek, formularen vil lukke")
        LanguageIdDenVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Ikke muligt at tage fingeraftryk")
        LanguageIdDenVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Du er ikke logget ind uden skanning af fingeraftryk")
        LanguageIdDenVisitor.SetElementValue("ClickHereToCloseNowText", "Klik her for at lukke nu")
        LanguageIdDenVisitor.SetElementValue("FingerScanActivactionText", "Fingeraftryksskanner er aktivieret. Såfremt du har registreret dig tidligere, skal du blot skanne din finger for at logge på systemet")
        LanguageIdDenVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Du har allerede skannet dit ID kort")
        LanguageIdDenVisitor.SetElementValue("SignHere", "Underskriv her:")
        LanguageIdDenVisitor.SetElementValue("SignClear", "Ryd")
        LanguageIdDenVisitor.SetElementValue("SignCancel", "Afbryd")
        LanguageIdDenVisitor.SetElementValue("SignNext", "Næste")
        LanguageIdDenVisitor.SetElementValue("SignInfoText", "Skriv name ved at anvende muse pad eller touch pad")

        'Staff Attendance 
        LanguageIdDenVisitor.SetElementValue("EmployeeNo", "Medarbejder nummer")
        LanguageIdDenVisitor.SetElementValue("CheckIn", "Tjek ind")
        LanguageIdDenVisitor.SetElementValue("CheckOut", "Tjek ud")
        LanguageIdDenVisitor.SetElementValue("ElemId_DetailsButton", "Detaljer")
        LanguageIdDenVisitor.SetElementValue("StaffPressNameToSignIn", "Tryk navn for registrering")
        LanguageIdDenVisitor.SetElementValue("StaffListSearch", "Søge")
        LanguageIdDenVisitor.SetElementValue("StaffCheckInOut", "Tjek ind/ud")
        LanguageIdDenVisitor.SetElementValue("StaffMyLogsHistory", "Min log historik")
        LanguageIdDenVisitor.SetElementValue("StaffAttendanceList", "Deltagerliste")
        LanguageIdDenVisitor.SetElementValue("StaffMyDetails", "Min oplysninger")

        'Emergency List
        LanguageIdDenVisitor.SetElementValue("EmergencyListActivation", "Aktiviring nødsituation")
        LanguageIdDenVisitor.SetElementValue("EmergencyListExit", "Udgang")
        ' The Danish emergency captions are mixed and lower case ('print en kopi'), unlike the
        ' upper-case captions in most blocks.
        LanguageIdDenVisitor.SetElementValue("EmergencyListPrintACopy", "print en kopi")

        'Language Code
        LanguageIdDenVisitor.SetElementValue("Code", LANG_CODE_DEN)

        'Danish Words for Buttons (Currently using Native Language )
        LanguageIdDenVisitor.SetElementValue("ElemId_StaffButton", "Personale")
        LanguageIdDenVisitor.SetElementValue("ElemId_VisitorButton", "Gæst")
        ' Danish QueueButton 'Kø nummer' and QueueButtonSmall 'Kø no' give different long and
        ' short forms.
        LanguageIdDenVisitor.SetElementValue("QueueButton", "Kø nummer")
        LanguageIdDenVisitor.SetElementValue("QueueButtonSmall", "Kø no")
        LanguageIdDenVisitor.SetElementValue("ElemId_CallButton", "Opkald")
        LanguageIdDenVisitor.SetElementValue("BackButton", "Tilbage")
        LanguageIdDenVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Navn (Fornavn og Efternavn)")

        'All behaviour messages 
        LanguageIdDenVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Du er forhåndsregistreret i systemet. Venligst kontakt receptionen for information")

        'Card activation Form 
        LanguageIdDenVisitor.SetElementValue("CloseButton", "Luk")

        'GDPR translation of buttons and labels
        LanguageIdDenVisitor.SetElementValue("AgreeButton", "Enig")
        LanguageIdDenVisitor.SetElementValue("DisagreeButton", "Ueing")
        LanguageIdDenVisitor.SetElementValue("EmailForGDPRText", "Mail adresse til GDPR information")

        'Form variables
        LanguageIdDenVisitor.SetElementValue("HelpTextLabel", "Sendes når formular lukkes")

        'Header text 
        LanguageIdDenVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdDenVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdDenVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdDenVisitor.SetElementValue("WebCamHeaderTextLable", "Kig ind i kameraet under denne tekst")
        LanguageIdDenVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto tages inden for 10 sek")
        LanguageIdDenVisitor.SetElementValue("WebCamConfirmationTextLable", "Er billedet ok?")
        LanguageIdDenVisitor.SetElementValue("WebCamRetakeButton", "Tag et nyt billede")
        LanguageIdDenVisitor.SetElementValue("WebCamNextButton", "Næste")

        'Queue number
        LanguageIdDenVisitor.SetElementValue("Get ticket here!", "Tag din billet nedenfor!")

        'Check in messages
        LanguageIdDenVisitor.SetElementValue("You are not logged in!", "Du er ikke logget ind!")

        'Card activation
        LanguageIdDenVisitor.SetElementValue("Card activation", "Card activation")
        ' This Danish value is again the English block's reworded sentence rather than the key.
        LanguageIdDenVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
        LanguageIdDenVisitor.SetElementValue("Please try again !", "Please try again !")
        ' HelpMessage and HelpButton hold English text here.
        LanguageIdDenVisitor.SetElementValue("HelpMessage", "Help Message!")
        LanguageIdDenVisitor.SetElementValue("HelpButton", "Help")

        'Card activation is in process
        LanguageIdDenVisitor.SetElementValue("Card activation is in process", "Kortaktivering er i gang")

        'GDPR
        LanguageIdDenVisitor.SetElementValue("Your mobile number", "Your mobile number")
        LanguageIdDenVisitor.SetElementValue("Send", "Send")
        LanguageIdDenVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdDenVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The Danish PIN group stores the same English values as every other block.
        LanguageIdDenVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdDenVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdDenVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdDenVisitor.SetElementValue("OK", "OK")
        LanguageIdDenVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdDenVisitor.SetElementValue("SignIn", "SignIn")

        'Courier
        LanguageIdDenVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdDenVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The Danish COVID texts are the English values.
        LanguageIdDenVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdDenVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdDenVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdDenVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdDenVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdDenVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdDenVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdDenVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdDenVisitor.SetElementValue("Valid", "Valid")
        LanguageIdDenVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdDenVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdDenVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdDenVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdDenVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdDenVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdDenVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        LanguageIdDenVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        ' The cloud-sync value maps to itself here and keeps the PCNAME token as it appears in the
        ' key.
        LanguageIdDenVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The Danish flag resource is flag_dk, not a name based on the DEN suffix.
        LanguageIdDenVisitor.LanguageFlag = My.Resources.Resources.flag_dk

#End Region
        'Add languages for the visitor terminal form 
#Region "German Language"

        ' German is appended fifth. It translates more than most blocks: the RFID sentence, the
        ' retry text, help, mobile number and Send. Its PIN, COVID, kiosk and cloud-sync values
        ' stay English, and it has no courier-screen keys.
        Dim LanguageIdGerVisitor As New VisitorLanguage
        LanguageIdGerVisitor.ID = LANGID_GER
        LanguageIdGerVisitor.LanguageDisplayName = "German"
        ' The German and Austria blocks share many texts but differ in some, such as Host here
        ' ('Empfangende Person' against 'Ansprechpartner'). They are separate objects, so matching
        ' them means editing both.
        LanguageIdGerVisitor.SetElementValue("Host", "Empfangende Person")
        LanguageIdGerVisitor.SetElementValue("LoginButton", "Anmelden")
        LanguageIdGerVisitor.SetElementValue("LogoutButton", "Abmelden")
        LanguageIdGerVisitor.SetElementValue("ClearformButton", "Zurücksetzen")
        LanguageIdGerVisitor.SetElementValue("LoginMultipleCheck", "Weitere Personen desselben Unternehmens anmelden")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdGerVisitor.SetElementValue("VisitorCompany", "Unternehmen")
        ' VisitorName in German asks for first and last name, while the Austria block stores just
        ' 'Name' for this key.
        LanguageIdGerVisitor.SetElementValue("VisitorName", "Vor-und Nachname")
        LanguageIdGerVisitor.SetElementValue("WebCamInfo", "Wenn Sie den Anmelde-Button drücken, wird Ihr Foto erstellt")
        LanguageIdGerVisitor.SetElementValue("PreviousButton", "Zurück")
        LanguageIdGerVisitor.SetElementValue("NextButton", "Weiter")
        LanguageIdGerVisitor.SetElementValue("FinishButton", "Abschließen")
        LanguageIdGerVisitor.SetElementValue("StartButton", "Start")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdGerVisitor.SetElementValue("PrebookedVisitors", "Vorregistrierte Besucher")
        LanguageIdGerVisitor.SetElementValue("NewVisitorCbItem", "Als neuer Besucher anmelden")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdGerVisitor.SetElementValue("NewVisitorCbItemChooseName", "Name wählen")
        LanguageIdGerVisitor.SetElementValue("Question Number :", "Frage Nr.:")
        'Custom values for Login & Logout screens 
        LanguageIdGerVisitor.SetElementValue("Emergency", "Feuerwehrliste: F11 drücken")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdGerVisitor.SetElementValue("PrintingBadgeDialogText", "Besucherkarte wird ausgedruckt")
        LanguageIdGerVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Parkkarte wird ausgedruckt")
        'Host Image Suggestion 
        LanguageIdGerVisitor.SetElementValue("HostImageSuggestionText", "Vorschlag Ansprechpartner")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdGerVisitor.SetElementValue("VisitorNotAllowedDialogText", "Anmeldung nicht möglich. Bitte kontaktieren Sie den Administrator")
        'Visitor Properties translation 
        LanguageIdGerVisitor.SetElementValue("VisitorIDNumber", "ID Nummer")
        LanguageIdGerVisitor.SetElementValue("VisitorTelephone", "Besucher Tel.")
        LanguageIdGerVisitor.SetElementValue("VisitorCellPhone", "Besucher Mobiltel.")
        LanguageIdGerVisitor.SetElementValue("VisitorEmailID", "Besucher Email")
        LanguageIdGerVisitor.SetElementValue("VisitorDescription", "Besucher Beschreibung")
        LanguageIdGerVisitor.SetElementValue("VisitorDepartment", "Besucher Abtielung")
        LanguageIdGerVisitor.SetElementValue("VisitorLocation", "Besucher Wohnort")
        LanguageIdGerVisitor.SetElementValue("VisitorCitizenship", "Besucher Staatsangehörigkeit")
        LanguageIdGerVisitor.SetElementValue("VisitorCarRegistrationNo", "Besucher KFZ-Kennzeichen")
        LanguageIdGerVisitor.SetElementValue("VisitorIDNumberExist", "Diese ID-Nummer existiert bereits!")
        LanguageIdGerVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Geben Sie Ihre ID Nummer ein oder scannen Sie Ihre ID Karte")
        LanguageIdGerVisitor.SetElementValue("VisitorIDNumberNotFound", "Ihre ID-Nummer konnte in der Datenbank nicht gefunden werden. Bitte wenden Sie sich an Ihren Ansprechpartner")
        'FingerScan Prompt Wizard Information Text in German language 
        LanguageIdGerVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Fingerabdruckscan")
        LanguageIdGerVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Legen Sie Ihren Finger auf den Fingerabdruckscanner. Beim nächsten Login müssen Sie nur noch Ihren Finger auf den Scanner legen, um sich anzumelden.")
        ' The German closing line has no seconds unit, so it reads as a complete phrase without a
        ' number.
        LanguageIdGerVisitor.SetElementValue("FingerScanPromptDialogCloseText", "Formular wird geschlossen")
        LanguageIdGerVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Speichern des Fingerabdrucks fehlgeschlagen")
        LanguageIdGerVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Sie können nicht angemeldet werden, ohne Ihren Fingerabdruck zu scannen")
        LanguageIdGerVisitor.SetElementValue("ClickHereToCloseNowText", "Klicken Sie hier, um den Vorgang zu beenden")
        LanguageIdGerVisitor.SetElementValue("FingerScanActivactionText", "Fingerabdruck Scan ist aktiviert. Wenn Sie sich bereits registriert haben, müssen Sie nur mehr Ihren Finger auf den Scanner legen, um sich an diesem System anzumelden")
        LanguageIdGerVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Sie haben Ihre ID Card schon gescannt")
        LanguageIdGerVisitor.SetElementValue("SignHere", "Unterschrift:")
        LanguageIdGerVisitor.SetElementValue("SignClear", "Löschen")
        LanguageIdGerVisitor.SetElementValue("SignCancel", "Abbrechen")
        LanguageIdGerVisitor.SetElementValue("SignNext", "Weiter")
        LanguageIdGerVisitor.SetElementValue("SignInfoText", "Mit Maus oder Touchpad unterschreiben")

        'Staff Attendance 
        LanguageIdGerVisitor.SetElementValue("EmployeeNo", "Mitarbeiter Nr.")
        ' CheckIn holds 'Anmelden', the same text as LoginButton, and CheckOut matches
        ' LogoutButton. The Austria block repeats this pairing.
        LanguageIdGerVisitor.SetElementValue("CheckIn", "Anmelden")
        LanguageIdGerVisitor.SetElementValue("CheckOut", "Abmelden")
        LanguageIdGerVisitor.SetElementValue("ElemId_DetailsButton", "Details")
        LanguageIdGerVisitor.SetElementValue("StaffPressNameToSignIn", "Zum Anmelden Name anklicken")
        LanguageIdGerVisitor.SetElementValue("StaffListSearch", "Suchen")
        LanguageIdGerVisitor.SetElementValue("StaffCheckInOut", "An-/Abmelden")
        LanguageIdGerVisitor.SetElementValue("StaffMyLogsHistory", "Meine Anmeldehistorie")
        LanguageIdGerVisitor.SetElementValue("StaffAttendanceList", "Teilnehmerliste")
        LanguageIdGerVisitor.SetElementValue("StaffMyDetails", "Meine Details")

        'Emergency List
        LanguageIdGerVisitor.SetElementValue("EmergencyListActivation", "EVAKUIERUNG EINLEITEN")
        LanguageIdGerVisitor.SetElementValue("EmergencyListExit", "ENDE")
        LanguageIdGerVisitor.SetElementValue("EmergencyListPrintACopy", "KOPIE DRUCKEN")

        'Language Code
        LanguageIdGerVisitor.SetElementValue("Code", LANG_CODE_GER)

        'German Words for Buttons (Currently using Native Language )
        LanguageIdGerVisitor.SetElementValue("ElemId_StaffButton", "Mitarbeiter")
        LanguageIdGerVisitor.SetElementValue("ElemId_VisitorButton", "Besucher")
        ' QueueButton and QueueButtonSmall both hold 'Nummer' in German; the short form adds no
        ' separate wording here.
        LanguageIdGerVisitor.SetElementValue("QueueButton", "Nummer")
        LanguageIdGerVisitor.SetElementValue("QueueButtonSmall", "Nummer")
        LanguageIdGerVisitor.SetElementValue("ElemId_CallButton", "Anruf")
        LanguageIdGerVisitor.SetElementValue("BackButton", "Zurück")
        LanguageIdGerVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Name (Vor- und Nachname angeben)")
        'All behaviour messages 
        LanguageIdGerVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Sie sind im System vorregistriert. Bitte wenden Sie sich für weitere Informationen an die Rezeption.")

        'Card activation Form 
        LanguageIdGerVisitor.SetElementValue("CloseButton", "Schließen")

        'GDPR translation of buttons and labels 

        LanguageIdGerVisitor.SetElementValue("AgreeButton", "Zustimmen")
        LanguageIdGerVisitor.SetElementValue("DisagreeButton", "Ablehnen")
        ' The German GDPR email text uses the local abbreviation DSGVO, while GDPRButton in this
        ' block keeps 'GDPR'.
        LanguageIdGerVisitor.SetElementValue("EmailForGDPRText", "Mailadresse für DSGVO-Informationen")

        'Form variables
        LanguageIdGerVisitor.SetElementValue("HelpTextLabel", "Wird beim Schließen gesendet")

        'Header Text 
        LanguageIdGerVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdGerVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdGerVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdGerVisitor.SetElementValue("WebCamHeaderTextLable", "Schauen Sie in die Kamera über diesem Text")
        LanguageIdGerVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Das Foto wird in 10 Sekunden gemacht")
        LanguageIdGerVisitor.SetElementValue("WebCamConfirmationTextLable", "Möchten Sie das Foto akzeptieren?")
        LanguageIdGerVisitor.SetElementValue("WebCamRetakeButton", "NEUES FOTO")
        LanguageIdGerVisitor.SetElementValue("WebCamNextButton", "WEITER")

        'Queue number
        LanguageIdGerVisitor.SetElementValue("Get ticket here!", "Ticket hier abholen!")

        'Check in messages
        LanguageIdGerVisitor.SetElementValue("You are not logged in!", "Sie sind nicht eingeloggt!")

        'Card activation
        LanguageIdGerVisitor.SetElementValue("Card activation", "Card activation")
        LanguageIdGerVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Aktivieren Sie Ihre Zugangskarte im RFID-Leser. Entfernen Sie Ihre Karte bitte erst, wenn das grüne Licht leuchtet.")
        ' German keeps the space before the exclamation mark that the key has ('Bitte erneut
        ' versuchen !').
        LanguageIdGerVisitor.SetElementValue("Please try again !", "Bitte erneut versuchen !")
        LanguageIdGerVisitor.SetElementValue("HelpMessage", "Benutzerhilfe !")
        LanguageIdGerVisitor.SetElementValue("HelpButton", "Hilfe")

        'Card activation is in process
        LanguageIdGerVisitor.SetElementValue("Card activation is in process", "Die Kartenaktivierung ist in Bearbeitung")

        'GDPR
        LanguageIdGerVisitor.SetElementValue("Your mobile number", "Ihre Telefonnummer")
        ' Send is 'Absenden' in German, one of only two blocks that translate it.
        LanguageIdGerVisitor.SetElementValue("Send", "Absenden")
        LanguageIdGerVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdGerVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The German PIN group is the same English set as every other block.
        LanguageIdGerVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdGerVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdGerVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdGerVisitor.SetElementValue("OK", "OK")
        LanguageIdGerVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdGerVisitor.SetElementValue("SignIn", "SignIn")

        'Courier
        LanguageIdGerVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdGerVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The German COVID texts are the English values.
        LanguageIdGerVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdGerVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdGerVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdGerVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdGerVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdGerVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdGerVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdGerVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdGerVisitor.SetElementValue("Valid", "Valid")
        LanguageIdGerVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdGerVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdGerVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdGerVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdGerVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdGerVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdGerVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        LanguageIdGerVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        'Mobile cloud sync is not running, check pc PCNAME
        LanguageIdGerVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The German flag resource is flag_ge; the Austria block uses flag_aus.
        LanguageIdGerVisitor.LanguageFlag = My.Resources.Resources.flag_ge
#End Region
        'Add languages for the visitor terminal form 
#Region "Austria Language"

        ' Austria is appended sixth. Its display name is a country name, and it repeats much of
        ' the German text with some changes. It sets neither HelpMessage nor HelpButton, and its
        ' card-activation texts are English except for 'Card activation is in process'.
        Dim LanguageIdAusVisitor As New VisitorLanguage
        LanguageIdAusVisitor.ID = LANGID_AUS
        ' LanguageDisplayName stores the country name 'Austria', while the language code comes
        ' from LANG_CODE_AUS further down.
        LanguageIdAusVisitor.LanguageDisplayName = "Austria"
        LanguageIdAusVisitor.SetElementValue("Host", "Ansprechpartner")
        LanguageIdAusVisitor.SetElementValue("LoginButton", "Anmelden")
        LanguageIdAusVisitor.SetElementValue("LogoutButton", "Abmelden")
        LanguageIdAusVisitor.SetElementValue("ClearformButton", "Zurücksetzen")
        LanguageIdAusVisitor.SetElementValue("LoginMultipleCheck", "Mehrere Personen des selben Unternehmens anmelden")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdAusVisitor.SetElementValue("VisitorCompany", "Unternehmen")
        LanguageIdAusVisitor.SetElementValue("VisitorName", "Name")
        LanguageIdAusVisitor.SetElementValue("WebCamInfo", "Wenn Sie den Anmelde-Button drücken, wird Ihr Foto erstellt")
        LanguageIdAusVisitor.SetElementValue("PreviousButton", "Zurück")
        LanguageIdAusVisitor.SetElementValue("NextButton", "Weiter")
        LanguageIdAusVisitor.SetElementValue("FinishButton", "Ende")
        LanguageIdAusVisitor.SetElementValue("StartButton", "Start")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdAusVisitor.SetElementValue("PrebookedVisitors", "Vorregistrierte Besucher")
        LanguageIdAusVisitor.SetElementValue("NewVisitorCbItem", "Als neuer Besucher anmelden")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdAusVisitor.SetElementValue("NewVisitorCbItemChooseName", "Name wählen")
        LanguageIdAusVisitor.SetElementValue("Question Number :", "Frage Nummer:")
        'Custom values for Login & Logout screens 
        LanguageIdAusVisitor.SetElementValue("Emergency", "Notfallliste F11 drücken")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdAusVisitor.SetElementValue("PrintingBadgeDialogText", "Besucherkarte wird ausgedruckt")
        LanguageIdAusVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Parkkarte wird ausgedruckt")
        'Host Image Suggestion 
        LanguageIdAusVisitor.SetElementValue("HostImageSuggestionText", "Vorschlag Ansprechpartner")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdAusVisitor.SetElementValue("VisitorNotAllowedDialogText", "Sie können nicht angemeldet werden, bitte kontaktieren Sie den Administrator")
        'Visitor Properties translation 
        LanguageIdAusVisitor.SetElementValue("VisitorIDNumber", "ID Nummer")
        LanguageIdAusVisitor.SetElementValue("VisitorTelephone", "Besucher Tel.")
        LanguageIdAusVisitor.SetElementValue("VisitorCellPhone", "Besucher Mobiltel.")
        LanguageIdAusVisitor.SetElementValue("VisitorEmailID", "Besucher Email")
        LanguageIdAusVisitor.SetElementValue("VisitorDescription", "Besucher Beschreibung")
        LanguageIdAusVisitor.SetElementValue("VisitorDepartment", "Besucher Abtielung")
        LanguageIdAusVisitor.SetElementValue("VisitorLocation", "Besucher Wohnort")
        LanguageIdAusVisitor.SetElementValue("VisitorCitizenship", "Besucher Staatsangehörigkeit")
        LanguageIdAusVisitor.SetElementValue("VisitorCarRegistrationNo", "Besucher KFZ-Kennzeichen")
        LanguageIdAusVisitor.SetElementValue("VisitorIDNumberExist", "Diese ID Nummer existiert bereits")
        LanguageIdAusVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Geben Sie Ihre ID Nummer ein oder scannen Sie Ihre ID Karte")
        LanguageIdAusVisitor.SetElementValue("VisitorIDNumberNotFound", "Ihre ID Nummer konnte in der Datenbank nicht gefunden werden. Bitte kontaktieren Sie Ihren Ansprechpartner")
        'FingerScan Prompt Wizard Information Text in Austria language 
        LanguageIdAusVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Fingerabdruck Scan")
        LanguageIdAusVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Legen Sie Ihren Finger auf den Fingerabdruck Scanner. Beim nächsten Login müssen Sie nur mehr Ihren Finger auf den Scanner legen, um sich anzumelden.")
        LanguageIdAusVisitor.SetElementValue("FingerScanPromptDialogCloseText", "Formular wird geschlossen")
        LanguageIdAusVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Speichern des Fingerabdrucks fehlgeschlagen")
        LanguageIdAusVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Sie können nicht angemeldet werden, ohne Ihren Fingerabdruck zu scannen")
        LanguageIdAusVisitor.SetElementValue("ClickHereToCloseNowText", "Klicken Sie hier, um den Vorgang zu beenden")
        LanguageIdAusVisitor.SetElementValue("FingerScanActivactionText", "Fingerabdruck Scan ist aktiviert. Wenn Sie sich bereits registriert haben, müssen Sie nur mehr Ihren Finger auf den Scanner legen, um sich an diesem System anzumelden")
        LanguageIdAusVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Sie haben Ihre ID Card schon gescannt")
        ' SignHere in the Austria block differs from the German value ('Hier anmelden:' against
        ' 'Unterschrift:'). The two blocks are independent for every key.
        LanguageIdAusVisitor.SetElementValue("SignHere", "Hier anmelden:")
        LanguageIdAusVisitor.SetElementValue("SignClear", "Löschen")
        LanguageIdAusVisitor.SetElementValue("SignCancel", "Abbrechen")
        LanguageIdAusVisitor.SetElementValue("SignNext", "Weiter")
        LanguageIdAusVisitor.SetElementValue("SignInfoText", "Anmelden mit Maus- oder Touchpad")

        'Staff Attendance 
        LanguageIdAusVisitor.SetElementValue("EmployeeNo", "Mitarbeiter No.")
        LanguageIdAusVisitor.SetElementValue("CheckIn", "Anmelden")
        LanguageIdAusVisitor.SetElementValue("CheckOut", "Abmelden")
        LanguageIdAusVisitor.SetElementValue("ElemId_DetailsButton", "Details")
        LanguageIdAusVisitor.SetElementValue("StaffPressNameToSignIn", "Name drücken, um sich anzumelden")
        LanguageIdAusVisitor.SetElementValue("StaffListSearch", "Suchen")
        LanguageIdAusVisitor.SetElementValue("StaffCheckInOut", "An-/Abmelden")
        LanguageIdAusVisitor.SetElementValue("StaffMyLogsHistory", "Meine Anmeldehistorie")
        LanguageIdAusVisitor.SetElementValue("StaffAttendanceList", "Teilnehmerliste")
        LanguageIdAusVisitor.SetElementValue("StaffMyDetails", "Meine Details")

        'Emergency List
        LanguageIdAusVisitor.SetElementValue("EmergencyListActivation", "NOTFALL AKTIVIERUNG")
        LanguageIdAusVisitor.SetElementValue("EmergencyListExit", "ENDE")
        LanguageIdAusVisitor.SetElementValue("EmergencyListPrintACopy", "KOPIE DRUCKEN")

        'Language Code
        LanguageIdAusVisitor.SetElementValue("Code", LANG_CODE_AUS)

        'German Words for Buttons (Currently using Native Language )
        LanguageIdAusVisitor.SetElementValue("ElemId_StaffButton", "Mitarbeiter")
        LanguageIdAusVisitor.SetElementValue("ElemId_VisitorButton", "Besucher")
        LanguageIdAusVisitor.SetElementValue("QueueButton", "Nummer")
        LanguageIdAusVisitor.SetElementValue("QueueButtonSmall", "Nummer")
        LanguageIdAusVisitor.SetElementValue("ElemId_CallButton", "Anruf")
        LanguageIdAusVisitor.SetElementValue("BackButton", "Zurück")
        LanguageIdAusVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Name (Vor- und Nachname angeben)")
        'All behaviour messages 
        LanguageIdAusVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Sie sind im System vorregistriert. Bitte wenden Sie sich für weitere Informationen an die Rezeption.")

        'Card activation Form 
        LanguageIdAusVisitor.SetElementValue("CloseButton", "Schließen")
        'GDPR translation of buttons and labels

        LanguageIdAusVisitor.SetElementValue("AgreeButton", "Zustimmen")
        LanguageIdAusVisitor.SetElementValue("DisagreeButton", "Ablehnen")
        ' The Austria email text also uses DSGVO, while its GDPRButton stays 'GDPR'.
        LanguageIdAusVisitor.SetElementValue("EmailForGDPRText", "Mailadresse für DSGVO-Informationen")

        'Form variables
        LanguageIdAusVisitor.SetElementValue("HelpTextLabel", "Wird beim Schließen gesendet")

        'Header Text 
        LanguageIdAusVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdAusVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdAusVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdAusVisitor.SetElementValue("WebCamHeaderTextLable", "Schauen Sie in die Kamera über diesem Text")
        LanguageIdAusVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Das Foto wird in 10 Sekunden gemacht")
        LanguageIdAusVisitor.SetElementValue("WebCamConfirmationTextLable", "Möchten Sie das Foto akzeptieren?")
        LanguageIdAusVisitor.SetElementValue("WebCamRetakeButton", "NEUES FOTO")
        LanguageIdAusVisitor.SetElementValue("WebCamNextButton", "WEITER")

        'Queue number
        LanguageIdAusVisitor.SetElementValue("Get ticket here!", "Ticket hier abholen!")

        'Check in messages
        LanguageIdAusVisitor.SetElementValue("You are not logged in!", "Sie sind nicht eingeloggt!")

        'Card activation
        LanguageIdAusVisitor.SetElementValue("Card activation", "Card activation")
        ' The RFID value here is the English block's reworded sentence, not the German
        ' translation.
        LanguageIdAusVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
        ' The retry text is the English string in the Austria block, unlike the German block.
        LanguageIdAusVisitor.SetElementValue("Please try again !", "Please try again !")

        'Card activation is in process
        LanguageIdAusVisitor.SetElementValue("Card activation is in process", "Die Kartenaktivierung ist in Bearbeitung")

        'GDPR
        LanguageIdAusVisitor.SetElementValue("Your mobile number", "Your mobile number")
        ' "Your mobile number" and Send are English in the Austria block.
        LanguageIdAusVisitor.SetElementValue("Send", "Send")
        LanguageIdAusVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdAusVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The Austria PIN group stores the same English values as all other blocks.
        LanguageIdAusVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdAusVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdAusVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdAusVisitor.SetElementValue("OK", "OK")
        LanguageIdAusVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdAusVisitor.SetElementValue("SignIn", "SignIn")

        'Courier
        LanguageIdAusVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdAusVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The Austria COVID texts are the English values.
        LanguageIdAusVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdAusVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdAusVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdAusVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdAusVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdAusVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdAusVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdAusVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdAusVisitor.SetElementValue("Valid", "Valid")
        LanguageIdAusVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdAusVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdAusVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdAusVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdAusVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdAusVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdAusVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        LanguageIdAusVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        ' The cloud-sync value maps to itself with the PCNAME token intact.
        LanguageIdAusVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The Austria flag comes from flag_aus.
        LanguageIdAusVisitor.LanguageFlag = My.Resources.Resources.flag_aus
#End Region
        'Add languages for the visitor terminal form 
#Region "Polish Language"

        ' Polish is appended seventh. It has no courier-screen keys and no help keys. Its texts up
        ' to the card-activation heading are Polish, and its values from there on are English.
        Dim LanguageIdPolVisitor As New VisitorLanguage
        LanguageIdPolVisitor.ID = LANGID_POL
        LanguageIdPolVisitor.LanguageDisplayName = "Polish"
        LanguageIdPolVisitor.SetElementValue("Host", "Osoba odwiedzana")
        LanguageIdPolVisitor.SetElementValue("LoginButton", "Zaloguj się")
        LanguageIdPolVisitor.SetElementValue("LogoutButton", "Wyloguj się")
        LanguageIdPolVisitor.SetElementValue("ClearformButton", "Wyczyść formularz")
        LanguageIdPolVisitor.SetElementValue("LoginMultipleCheck", "Zaloguj więcej osób z tej samej firmy")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdPolVisitor.SetElementValue("VisitorCompany", "Firma")
        LanguageIdPolVisitor.SetElementValue("VisitorName", "Imię i nazwisko")
        ' The Polish WebCamInfo value quotes 'Zaloguj się', the exact LoginButton value in this
        ' block.
        LanguageIdPolVisitor.SetElementValue("WebCamInfo", "Po wybraniu opcji 'Zaloguj się' zostanie wykonane zdjęcie")
        LanguageIdPolVisitor.SetElementValue("PreviousButton", "Poprzedni")
        LanguageIdPolVisitor.SetElementValue("NextButton", "Następny")
        LanguageIdPolVisitor.SetElementValue("FinishButton", "Zakończ")
        LanguageIdPolVisitor.SetElementValue("StartButton", "Start")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdPolVisitor.SetElementValue("PrebookedVisitors", "Wstępnie zarezerwowani goście")
        LanguageIdPolVisitor.SetElementValue("NewVisitorCbItem", "Zarejestruj się jako nowy gość")
        'Attached to VisitorAsNewAlreadyRegistered Field
        LanguageIdPolVisitor.SetElementValue("NewVisitorCbItemChooseName", "Wybierz nazwę")
        LanguageIdPolVisitor.SetElementValue("Question Number :", "Numer pytania :")
        'Custom values for Login & Logout screens 
        LanguageIdPolVisitor.SetElementValue("Emergency", "Drukowanie listy alarmowej F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdPolVisitor.SetElementValue("PrintingBadgeDialogText", "Drukowanie identyfikatora")
        LanguageIdPolVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Drukowanie karty parkingowej")

        'Host Image Suggestion 
        LanguageIdPolVisitor.SetElementValue("HostImageSuggestionText", "Propozycje gospodarzy")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdPolVisitor.SetElementValue("VisitorNotAllowedDialogText", "Nie można się zalogować, skontaktuj się z administratorem.")
        'Visitor Properties translation 
        LanguageIdPolVisitor.SetElementValue("VisitorIDNumber", "Numer ID")
        LanguageIdPolVisitor.SetElementValue("VisitorTelephone", "Nr telefonu gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorCellPhone", "Nr telefonu komórkowego gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorEmailID", "Adres email gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorDescription", "Opis gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorDepartment", "Oddział gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorLocation", "Lokalizacja gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorCitizenship", "Obywatelstwo gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorCarRegistrationNo", "Nr rejestracji samochodu gościa")
        LanguageIdPolVisitor.SetElementValue("VisitorIDNumberExist", "Numer ID już istnieje")
        LanguageIdPolVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Wprowadź swój numer identyfikacyjny lub zeskanuj kartę identyfikacyjną w czytniku")
        LanguageIdPolVisitor.SetElementValue("VisitorIDNumberNotFound", "SolveZo nie może znaleźć Twojego numeru identyfikacyjnego w systemie. Skontaktuj się z gospodarzem")
        'FingerScan Prompt Wizard Information Text in Polish language
        LanguageIdPolVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Czytnik linii papilarnych")
        LanguageIdPolVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Umieść palec w czytniku palców. Następnym razem, gdy się zalogujesz, zaloguj się tylko za pomocą czytnika linii papilarnych")
        ' The Polish closing line has no seconds unit and reads as a complete phrase.
        LanguageIdPolVisitor.SetElementValue("FingerScanPromptDialogCloseText", "Poczekaj na zamknięcie okna")
        LanguageIdPolVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Niestety system nie mógł odczytać twoich odcisków palców")
        LanguageIdPolVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Nie możesz się zalogować bez odczytania odcisków palców")
        LanguageIdPolVisitor.SetElementValue("ClickHereToCloseNowText", "Kliknij tutaj aby zamknąć")
        LanguageIdPolVisitor.SetElementValue("FingerScanActivactionText", "Czytnik linii papilarnych jest włączony. Jeśli wcześniej się zarejestrowałeś, możesz zalogować się, skanując palec")
        LanguageIdPolVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Twoja karta identyfikacyjna jest już załadowana")
        LanguageIdPolVisitor.SetElementValue("SignHere", "Zarejestruj się :")
        LanguageIdPolVisitor.SetElementValue("SignClear", "Wyczyść")
        LanguageIdPolVisitor.SetElementValue("SignCancel", "Anuluj")
        LanguageIdPolVisitor.SetElementValue("SignNext", "Następny")
        LanguageIdPolVisitor.SetElementValue("SignInfoText", "Zaloguj się za pomocą wskaźnika myszy lub palca")

        'Staff Attendance 
        LanguageIdPolVisitor.SetElementValue("EmployeeNo", "Nr pracownika")
        LanguageIdPolVisitor.SetElementValue("CheckIn", "Zamelduj się")
        LanguageIdPolVisitor.SetElementValue("CheckOut", "Wymelduj się")
        LanguageIdPolVisitor.SetElementValue("ElemId_DetailsButton", "Szczegóły")
        LanguageIdPolVisitor.SetElementValue("StaffPressNameToSignIn", "Naciśnij nazwę aby się zalogować")
        LanguageIdPolVisitor.SetElementValue("StaffListSearch", "Szukaj")
        LanguageIdPolVisitor.SetElementValue("StaffCheckInOut", "Zamelduj się / Wymelduj się")
        LanguageIdPolVisitor.SetElementValue("StaffMyLogsHistory", "Moja historia logowania")
        LanguageIdPolVisitor.SetElementValue("StaffAttendanceList", "Lista obecności")
        LanguageIdPolVisitor.SetElementValue("StaffMyDetails", "Moje szczegóły")

        'Emergency List
        LanguageIdPolVisitor.SetElementValue("EmergencyListActivation", "Lista awaryjna")
        ' The Polish emergency captions are mixed case and longer phrases, stored as typed.
        LanguageIdPolVisitor.SetElementValue("EmergencyListExit", "Wyjście z listy awaryjnej")
        LanguageIdPolVisitor.SetElementValue("EmergencyListPrintACopy", "Wydruk listy awaryjnej")

        'Language Code
        LanguageIdPolVisitor.SetElementValue("Code", LANG_CODE_POL)

        'Polish Words for Buttons (Currently using Native Language )
        LanguageIdPolVisitor.SetElementValue("ElemId_StaffButton", "Personel")
        LanguageIdPolVisitor.SetElementValue("ElemId_VisitorButton", "Gość")
        LanguageIdPolVisitor.SetElementValue("QueueButton", "Numer kolejki")
        LanguageIdPolVisitor.SetElementValue("QueueButtonSmall", "Numer")
        LanguageIdPolVisitor.SetElementValue("ElemId_CallButton", "Zadzwoń")
        LanguageIdPolVisitor.SetElementValue("BackButton", "Powrót")
        LanguageIdPolVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nazwa (wprowadź imię i nazwisko)")

        'All behaviour messages 
        LanguageIdPolVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Jesteś wstępnie zarezerwowany w systemie. W celu uzyskania dalszych informacji prosimy o kontakt z recepcją.")

        'Card activation Form 
        LanguageIdPolVisitor.SetElementValue("CloseButton", "Zamknij")

        'GDPR translation of buttons and labels 
        LanguageIdPolVisitor.SetElementValue("AgreeButton", "Zgadzam się")
        LanguageIdPolVisitor.SetElementValue("DisagreeButton", "Nie zgadzam się")
        ' The Polish email text uses RODO as its abbreviation, while GDPRButton stays 'GDPR'.
        LanguageIdPolVisitor.SetElementValue("EmailForGDPRText", "Adres pocztowy do informacji o RODO :")

        'Form variables
        LanguageIdPolVisitor.SetElementValue("HelpTextLabel", "Wysłane po zamknięciu formularza")

        'Header text 
        LanguageIdPolVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdPolVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdPolVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdPolVisitor.SetElementValue("WebCamHeaderTextLable", "Spójrz w kamerę nad tym tekstem")
        LanguageIdPolVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Zdjęcie zostanie zrobione w ciągu 10 sekund")
        LanguageIdPolVisitor.SetElementValue("WebCamConfirmationTextLable", "Czy jesteś zadowolony ze zdjęcia?")
        LanguageIdPolVisitor.SetElementValue("WebCamRetakeButton", "Powtórz zdjęcie")
        LanguageIdPolVisitor.SetElementValue("WebCamNextButton", "Następny")

        'Queue number:
        LanguageIdPolVisitor.SetElementValue("Get ticket here!", "Odbierz swój bilet tutaj!")

        'Check in messages
        LanguageIdPolVisitor.SetElementValue("You are not logged in!", "Nie jesteś zalogowany!")

        'Card activation
        LanguageIdPolVisitor.SetElementValue("Card activation", "Card activation")
        ' The Polish RFID value is the English block's reworded sentence.
        LanguageIdPolVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
        LanguageIdPolVisitor.SetElementValue("Please try again !", "Please try again !")

        'Card activation is in process
        LanguageIdPolVisitor.SetElementValue("Card activation is in process", "Card activation is in process")

        'GDPR
        LanguageIdPolVisitor.SetElementValue("Your mobile number", "Your mobile number")
        LanguageIdPolVisitor.SetElementValue("Send", "Send")
        LanguageIdPolVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdPolVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The Polish PIN group is the shared English set.
        LanguageIdPolVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdPolVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdPolVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdPolVisitor.SetElementValue("OK", "OK")
        LanguageIdPolVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdPolVisitor.SetElementValue("SignIn", "SignIn")

        'Courier
        LanguageIdPolVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdPolVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The Polish COVID texts are the English values.
        LanguageIdPolVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdPolVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdPolVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdPolVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdPolVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdPolVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdPolVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdPolVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdPolVisitor.SetElementValue("Valid", "Valid")
        LanguageIdPolVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdPolVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdPolVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdPolVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdPolVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdPolVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdPolVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        LanguageIdPolVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        ' The cloud-sync value maps to itself and keeps PCNAME.
        LanguageIdPolVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The Polish flag comes from flag_pol.
        LanguageIdPolVisitor.LanguageFlag = My.Resources.Resources.flag_pol

#End Region
        'Add languages for the visitor terminal form 
#Region "Finnish Language"

        ' Finnish is appended eighth. Its block sets WebCamInfo before VisitorCompany, and
        ' "Question Number :" before NewVisitorCbItemChooseName. It has no courier-screen or help
        ' keys, and its values from the card-activation heading onward are English.
        Dim LanguageIdFinVisitor As New VisitorLanguage

        LanguageIdFinVisitor.ID = LANGID_FIN
        LanguageIdFinVisitor.LanguageDisplayName = "Finnish"
        LanguageIdFinVisitor.SetElementValue("Host", "Ylläpito")
        LanguageIdFinVisitor.SetElementValue("LoginButton", "Kirjaudu sisään")
        LanguageIdFinVisitor.SetElementValue("LogoutButton", "Kirjaudu ulos")
        LanguageIdFinVisitor.SetElementValue("ClearformButton", "Tyhjennä lomake")
        LanguageIdFinVisitor.SetElementValue("LoginMultipleCheck", "Kirjaa sisään useampi henkilö samasta yrityksestä")
        ' WebCamInfo is set here, ahead of the InfoText group where other blocks set it. Each call
        ' names its key, so the position only matters for reading the block.
        LanguageIdFinVisitor.SetElementValue("WebCamInfo", "Kuvasi otetaan, kun painat kirjautumispainiketta")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdFinVisitor.SetElementValue("VisitorCompany", "Yritys")
        LanguageIdFinVisitor.SetElementValue("VisitorName", "Nimi")
        LanguageIdFinVisitor.SetElementValue("NextButton", "Seuraava")
        LanguageIdFinVisitor.SetElementValue("StartButton", "Aloita")
        LanguageIdFinVisitor.SetElementValue("PreviousButton", "Edellinen")
        LanguageIdFinVisitor.SetElementValue("FinishButton", "Valmis")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdFinVisitor.SetElementValue("PrebookedVisitors", "Vierailijat, joilla on ennakkovaraus")
        LanguageIdFinVisitor.SetElementValue("NewVisitorCbItem", "Kirjaudu sisään uutena vierailijana")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdFinVisitor.SetElementValue("Question Number :", "Kysymyksen numero:")
        LanguageIdFinVisitor.SetElementValue("NewVisitorCbItemChooseName", "Valitse nimi")
        'Custom values for Login & Logout screens 
        LanguageIdFinVisitor.SetElementValue("Emergency", "Hätälista: paina F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdFinVisitor.SetElementValue("PrintingBadgeDialogText", "Vierailijan kortin tulostaminen")
        LanguageIdFinVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Pysäköintikortin tulostaminen")
        'Host Image Suggestion 
        LanguageIdFinVisitor.SetElementValue("HostImageSuggestionText", "Majoittajan ehdotus")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdFinVisitor.SetElementValue("VisitorNotAllowedDialogText", "Sisäänkirjautuminen ei onnistu. Ota yhteys ylläpitäjään.")
        'Visitor Properties translation 
        LanguageIdFinVisitor.SetElementValue("VisitorIDNumber", "Henkilötunnus")
        LanguageIdFinVisitor.SetElementValue("VisitorTelephone", "Vierailijan puhelinnumero")
        LanguageIdFinVisitor.SetElementValue("VisitorCellPhone", "Vierailijan matkapuhelinnumero")
        LanguageIdFinVisitor.SetElementValue("VisitorEmailID", "Vierailijan sähköpostiosoite")
        LanguageIdFinVisitor.SetElementValue("VisitorDescription", "Vierailijan kuvaus")
        LanguageIdFinVisitor.SetElementValue("VisitorDepartment", "Vierailijan yksikkö")
        LanguageIdFinVisitor.SetElementValue("VisitorLocation", "Vierailijan sijainti")
        LanguageIdFinVisitor.SetElementValue("VisitorCitizenship", "Vierailijan kansalaisuus")
        LanguageIdFinVisitor.SetElementValue("VisitorCarRegistrationNo", "Vierailijan auton rekisteritunnus")
        LanguageIdFinVisitor.SetElementValue("VisitorIDNumberExist", "Tämä henkilötunnus on jo järjestelmässä.")
        LanguageIdFinVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Anna henkilötunnuksesi tai skannaa henkilökorttisi")
        LanguageIdFinVisitor.SetElementValue("VisitorIDNumberNotFound", "Järjestelmä ei löytänyt henkilötunnustasi tietokannasta. Ota yhteyttä majoittajaasi")
        'FingerScan Prompt Wizard Information Text in Finnish language
        LanguageIdFinVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Sormenjälkitunnistus")
        LanguageIdFinVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Laita sormesi sormenjälkitunnistimeen. Kun seuraavan kerran kirjaudut järjestelmään, voit kirjautua sisään helposti laittamalla sormesi sormenjälkitunnistimeen")
        ' The Finnish closing line begins with the seconds unit and a comma, like the Swedish,
        ' English and Danish values.
        LanguageIdFinVisitor.SetElementValue("FingerScanPromptDialogCloseText", "sekuntia, lomake suljetaan")
        LanguageIdFinVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Sormenjäljen tunnistaminen epäonnistui")
        LanguageIdFinVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Et pääse kirjautumaan skannaamatta sormeasi")
        LanguageIdFinVisitor.SetElementValue("ClickHereToCloseNowText", "Sulje nyt napsauttamalla tätä")
        LanguageIdFinVisitor.SetElementValue("FingerScanActivactionText", "Sormenjälkitunnistin on aktivoitu. Jos olet rekisteröitynyt aikaisemmin, voit kirjautua tähän järjestelmään helposti sormenjälkitunnistuksella.")
        LanguageIdFinVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Olet jo skannannut henkilökorttisi")
        LanguageIdFinVisitor.SetElementValue("SignHere", "Allekirjoita tähän:")
        LanguageIdFinVisitor.SetElementValue("SignClear", "Tyhjennä")
        LanguageIdFinVisitor.SetElementValue("SignCancel", "Peruuta")
        LanguageIdFinVisitor.SetElementValue("SignNext", "Seuraava")
        LanguageIdFinVisitor.SetElementValue("SignInfoText", "Allekirjoita hiiren tai kosketuslevyn avulla")

        'Staff Attendance 
        LanguageIdFinVisitor.SetElementValue("EmployeeNo", "Työntekijän nro")
        LanguageIdFinVisitor.SetElementValue("CheckIn", "Sisäänkirjaus")
        LanguageIdFinVisitor.SetElementValue("CheckOut", "Uloskirjaus")
        LanguageIdFinVisitor.SetElementValue("ElemId_DetailsButton", "Tiedot")
        LanguageIdFinVisitor.SetElementValue("StaffPressNameToSignIn", "Kirjaudu sisään painamalla nimeä")
        LanguageIdFinVisitor.SetElementValue("StaffListSearch", "Etsi")
        LanguageIdFinVisitor.SetElementValue("StaffCheckInOut", "Sisäänkirjaus/uloskirjaus")
        LanguageIdFinVisitor.SetElementValue("StaffMyLogsHistory", "Omat lokit -historia")
        LanguageIdFinVisitor.SetElementValue("StaffAttendanceList", "Läsnäololuettelo")
        LanguageIdFinVisitor.SetElementValue("StaffMyDetails", "Omat tiedot")

        'Emergency List
        LanguageIdFinVisitor.SetElementValue("EmergencyListActivation", "HÄTÄAKTIVOINTI")
        LanguageIdFinVisitor.SetElementValue("EmergencyListExit", "POISTU")
        LanguageIdFinVisitor.SetElementValue("EmergencyListPrintACopy", "KOPION TULOSTAMINEN")

        'Language Code
        LanguageIdFinVisitor.SetElementValue("Code", LANG_CODE_FIN)

        'Finnish Words for Buttons (Currently using Native Language )
        LanguageIdFinVisitor.SetElementValue("ElemId_StaffButton", "Henkilökunta")
        LanguageIdFinVisitor.SetElementValue("ElemId_VisitorButton", "Vierailija")
        LanguageIdFinVisitor.SetElementValue("QueueButton", "Jonon numero")
        LanguageIdFinVisitor.SetElementValue("QueueButtonSmall", "Numero")
        LanguageIdFinVisitor.SetElementValue("ElemId_CallButton", "Soita")
        LanguageIdFinVisitor.SetElementValue("BackButton", "Takaisin")
        LanguageIdFinVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nimi (syötä etu- ja sukunimi)")

        'All behaviour messages 
        LanguageIdFinVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Sinulla on järjestelmässä ennakkovaraus. Lisätietoja saat vastaanotosta.")

        'Card activation Form 
        LanguageIdFinVisitor.SetElementValue("CloseButton", "Sulje")

        'GDPR translation of buttons and labels 
        LanguageIdFinVisitor.SetElementValue("AgreeButton", "Hyväksyn")
        LanguageIdFinVisitor.SetElementValue("DisagreeButton", "En hyväksy")
        ' The Finnish email text uses GDPR, matching the GDPRButton value in this block.
        LanguageIdFinVisitor.SetElementValue("EmailForGDPRText", "GDPR-tietojen sähköpostiosoite:")

        'Form variables
        LanguageIdFinVisitor.SetElementValue("HelpTextLabel", "Lähettää, kun lomake suljetaan")

        'Header text 
        LanguageIdFinVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdFinVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdFinVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdFinVisitor.SetElementValue("WebCamHeaderTextLable", "Katso tämän tekstin yläpuolella olevaan kameraan")
        LanguageIdFinVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Kuva otetaan 10 sekunnin kuluttua")
        LanguageIdFinVisitor.SetElementValue("WebCamConfirmationTextLable", "Oletko tyytyväinen kuvaan?")
        LanguageIdFinVisitor.SetElementValue("WebCamRetakeButton", "OTA UUDELLEEN")
        ' The Finnish retake and next captions are upper case, like the English, German, Austria
        ' and Italian ones.
        LanguageIdFinVisitor.SetElementValue("WebCamNextButton", "SEURAAVA")

        'Queue number:
        LanguageIdFinVisitor.SetElementValue("Get ticket here!", "Hanki lippu täältä!")

        'Check in messages
        LanguageIdFinVisitor.SetElementValue("You are not logged in!", "Et ole kirjautunut sisään!")

        'Card activation
        LanguageIdFinVisitor.SetElementValue("Card activation", "Card activation")
        ' The Finnish RFID value is the English block's reworded sentence.
        LanguageIdFinVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
        LanguageIdFinVisitor.SetElementValue("Please try again !", "Please try again !")

        'Card activation is in process
        LanguageIdFinVisitor.SetElementValue("Card activation is in process", "Card activation is in process")

        'GDPR
        LanguageIdFinVisitor.SetElementValue("Your mobile number", "Your mobile number")
        LanguageIdFinVisitor.SetElementValue("Send", "Send")
        LanguageIdFinVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdFinVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The Finnish PIN group is the shared English set.
        LanguageIdFinVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdFinVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdFinVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdFinVisitor.SetElementValue("OK", "OK")
        LanguageIdFinVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdFinVisitor.SetElementValue("SignIn", "SignIn")
        'Courier
        LanguageIdFinVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdFinVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The Finnish COVID texts are the English values.
        LanguageIdFinVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdFinVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdFinVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdFinVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdFinVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdFinVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdFinVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdFinVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdFinVisitor.SetElementValue("Valid", "Valid")
        LanguageIdFinVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdFinVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdFinVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdFinVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdFinVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdFinVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdFinVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        LanguageIdFinVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        'System GDPR
        LanguageIdFinVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The Finnish flag comes from flag_fin.
        LanguageIdFinVisitor.LanguageFlag = My.Resources.Resources.flag_fin

#End Region

        'Add languages for the visitor terminal form 
#Region "Latvian Language"

        ' The Latvian object gets an ID, a display name, the Code element and a flag, but no text
        ' keys. It is still appended, so LanguageList holds an entry for which this method sets
        ' none of the texts the other objects carry.
        Dim LanguageIdLatVisitor As New VisitorLanguage

        LanguageIdLatVisitor.ID = LANGID_LAT
        ' Latvian stores an English language name, as most blocks do.
        LanguageIdLatVisitor.LanguageDisplayName = "Latvian"
        'Language Code
        LanguageIdLatVisitor.SetElementValue("Code", LANG_CODE_LAT)

        ' The Latvian flag comes from flag_lat; this is the last assignment to an object that
        ' otherwise holds only its code.
        LanguageIdLatVisitor.LanguageFlag = My.Resources.Resources.flag_lat

#End Region

        'Add languages for the visitor terminal form 
#Region "Estonian Language"

        ' Estonian is appended tenth, after Latvian. It orders its early keys like the Finnish
        ' block and has no courier-screen or help keys. Its values from the card-activation
        ' heading onward are English.
        Dim LanguageIdEstVisitor As New VisitorLanguage

        LanguageIdEstVisitor.ID = LANGID_EST
        ' LanguageDisplayName stores the country name 'Estonia', the second country name alongside
        ' 'Austria'.
        LanguageIdEstVisitor.LanguageDisplayName = "Estonia"
        LanguageIdEstVisitor.SetElementValue("Host", "Vastuvõtja")
        LanguageIdEstVisitor.SetElementValue("LoginButton", "Logi sisse")
        LanguageIdEstVisitor.SetElementValue("LogoutButton", "Logi välja")
        LanguageIdEstVisitor.SetElementValue("ClearformButton", "Puhasta väljad")
        LanguageIdEstVisitor.SetElementValue("LoginMultipleCheck", "Registreeri mitu külalist samast ettevõttest")
        LanguageIdEstVisitor.SetElementValue("WebCamInfo", "Sisselogimisnupu vajutamisel tehakse teist foto")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdEstVisitor.SetElementValue("VisitorCompany", "Ettevõte")
        LanguageIdEstVisitor.SetElementValue("VisitorName", "Nimi")
        LanguageIdEstVisitor.SetElementValue("NextButton", "Edasi")
        LanguageIdEstVisitor.SetElementValue("StartButton", "Alusta")
        LanguageIdEstVisitor.SetElementValue("PreviousButton", "Tagasi")
        LanguageIdEstVisitor.SetElementValue("FinishButton", "Lõpeta")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdEstVisitor.SetElementValue("PrebookedVisitors", "Eelregistreeritud külastajad")
        LanguageIdEstVisitor.SetElementValue("NewVisitorCbItem", "Logi sisse uue külastajana")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdEstVisitor.SetElementValue("Question Number :", "Küsimus number:")
        LanguageIdEstVisitor.SetElementValue("NewVisitorCbItemChooseName", "Vali nimi")
        'Custom values for Login & Logout screens 
        LanguageIdEstVisitor.SetElementValue("Emergency", "Evakueerimisnimekiri, vajuta F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdEstVisitor.SetElementValue("PrintingBadgeDialogText", "Külastajakaardi trükkimine")
        LanguageIdEstVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Parkimiskaardi trükkimine")
        'Host Image Suggestion 
        LanguageIdEstVisitor.SetElementValue("HostImageSuggestionText", "Vastuvõtja (soovitus)")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdEstVisitor.SetElementValue("VisitorNotAllowedDialogText", "Sisselogimine ei õnnestu, kontakteeruge administraatoriga")
        'Visitor Properties translation 

        LanguageIdEstVisitor.SetElementValue("VisitorIDNumber", "ID number")
        LanguageIdEstVisitor.SetElementValue("VisitorTelephone", "Külastaja telefon")
        LanguageIdEstVisitor.SetElementValue("VisitorCellPhone", "Külastaja mobiiltelefon")
        LanguageIdEstVisitor.SetElementValue("VisitorEmailID", "Külastaja e-posti aadress")
        LanguageIdEstVisitor.SetElementValue("VisitorDescription", "Külastaja kirjeldus")
        LanguageIdEstVisitor.SetElementValue("VisitorDepartment", "Külastaja osakond")
        LanguageIdEstVisitor.SetElementValue("VisitorLocation", "Külastaja asu- või elukoht")
        LanguageIdEstVisitor.SetElementValue("VisitorCitizenship", "Külastaja kodakondsus")
        LanguageIdEstVisitor.SetElementValue("VisitorCarRegistrationNo", "Külastaja sõiduki registreerimismärk")
        LanguageIdEstVisitor.SetElementValue("VisitorIDNumberExist", "See ID number on juba kasutuses")
        LanguageIdEstVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Sisestage ID number või skänneerige kaart")
        LanguageIdEstVisitor.SetElementValue("VisitorIDNumberNotFound", "Teie ID numbrit ei leitud. Palun kontakteeruge vastuvõtjaga")
        'FingerScan Prompt Wizard Information Text in Estonian language
        LanguageIdEstVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Sõrmejälje skänneerimine")
        LanguageIdEstVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Asetage sõrm sõrmejäljelugejale. Edaspidiseks sisselogimiseks piisab kui skänneerite ainult sõrmejälje.")
        ' The Estonian closing line has no seconds unit.
        LanguageIdEstVisitor.SetElementValue("FingerScanPromptDialogCloseText", "Aken sulgub")
        LanguageIdEstVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Sõrmejälje skänneerimine ebaõnnestus")
        LanguageIdEstVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Ilma sõrmejälge skänneerimata ei ole teil võimalik sisse logida")
        LanguageIdEstVisitor.SetElementValue("ClickHereToCloseNowText", "Vajutage siia, et toiming lõpetada")
        LanguageIdEstVisitor.SetElementValue("FingerScanActivactionText", "Sõrmejälg aktiveeritud. Kui olete eelnevalt registreerunud siis saate edaspidi sisse logida kasutades ainult sõrmejälge")
        LanguageIdEstVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Olete oma ID kaarti juba skänneerinud")
        LanguageIdEstVisitor.SetElementValue("SignHere", "Allkirjasta:")
        LanguageIdEstVisitor.SetElementValue("SignClear", "Puhasta")
        LanguageIdEstVisitor.SetElementValue("SignCancel", "Katkesta")
        LanguageIdEstVisitor.SetElementValue("SignNext", "Edasi")
        LanguageIdEstVisitor.SetElementValue("SignInfoText", "Allkirjasta puuteplaadil")

        'Staff Attendance 
        LanguageIdEstVisitor.SetElementValue("EmployeeNo", "Töötaja number")
        ' CheckIn holds the same text as LoginButton ('Logi sisse'), and CheckOut matches
        ' LogoutButton.
        LanguageIdEstVisitor.SetElementValue("CheckIn", "Logi sisse")
        LanguageIdEstVisitor.SetElementValue("CheckOut", "Logi välja")
        LanguageIdEstVisitor.SetElementValue("ElemId_DetailsButton", "Üksikasjad")
        LanguageIdEstVisitor.SetElementValue("StaffPressNameToSignIn", "Vajutage nimel, et sisse logida")
        LanguageIdEstVisitor.SetElementValue("StaffListSearch", "Otsi")
        LanguageIdEstVisitor.SetElementValue("StaffCheckInOut", "Sisse- / väljalogimine")
        LanguageIdEstVisitor.SetElementValue("StaffMyLogsHistory", "Minu sisselogimiste ajalugu")
        LanguageIdEstVisitor.SetElementValue("StaffAttendanceList", "Kohalolijate nimekiri")
        LanguageIdEstVisitor.SetElementValue("StaffMyDetails", "Minu üksikasjalik info")

        'Emergency List
        LanguageIdEstVisitor.SetElementValue("EmergencyListActivation", "Aktiveeri evakuatsiooninimekirja funktsioon")
        ' The Estonian emergency captions are mixed case, stored as typed.
        LanguageIdEstVisitor.SetElementValue("EmergencyListExit", "Välju")
        LanguageIdEstVisitor.SetElementValue("EmergencyListPrintACopy", "Trüki koopia")

        'Language Code
        LanguageIdEstVisitor.SetElementValue("Code", LANG_CODE_EST)

        'Estonian Words for Buttons (Currently using Native Language )
        LanguageIdEstVisitor.SetElementValue("ElemId_StaffButton", "Töötajate nimekiri")
        LanguageIdEstVisitor.SetElementValue("ElemId_VisitorButton", "Külastaja")
        ' QueueButton and QueueButtonSmall both hold 'Järjekorda' in Estonian.
        LanguageIdEstVisitor.SetElementValue("QueueButton", "Järjekorda")
        LanguageIdEstVisitor.SetElementValue("QueueButtonSmall", "Järjekorda")
        LanguageIdEstVisitor.SetElementValue("ElemId_CallButton", "Helista")
        LanguageIdEstVisitor.SetElementValue("BackButton", "Tagasi")
        LanguageIdEstVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nimi (Sisesta ees- ja perekonnanimi)")
        'All behaviour messages 
        LanguageIdEstVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Olete eelregistreeritud. Pöörduge vastuvõttu.")

        'Card activation Form 
        LanguageIdEstVisitor.SetElementValue("CloseButton", "Sulge")

        'GDPR translation of buttons and labels 
        LanguageIdEstVisitor.SetElementValue("AgreeButton", "Nõustun")
        LanguageIdEstVisitor.SetElementValue("DisagreeButton", "Ei nõustu")
        ' The Estonian email text uses its own abbreviation, while GDPRButton stays 'GDPR'.
        LanguageIdEstVisitor.SetElementValue("EmailForGDPRText", "E-posti aadress IKÜM info jaoks")

        'Form variables
        LanguageIdEstVisitor.SetElementValue("HelpTextLabel", "Saadetakse sulgemisel")

        'Header text 
        LanguageIdEstVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdEstVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdEstVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdEstVisitor.SetElementValue("WebCamHeaderTextLable", "Vaadake selle teksti kohal asuvasse kaamerasse")
        LanguageIdEstVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto tehakse 10 sekundi pärast")
        LanguageIdEstVisitor.SetElementValue("WebCamConfirmationTextLable", "Kas foto on sobiv?")
        LanguageIdEstVisitor.SetElementValue("WebCamRetakeButton", "Tee uus foto")
        LanguageIdEstVisitor.SetElementValue("WebCamNextButton", "Edasi")

        'Queue number
        LanguageIdEstVisitor.SetElementValue("Get ticket here!", "Võta külastajakaart!")

        'Check in messages
        LanguageIdEstVisitor.SetElementValue("You are not logged in!", "Te ei ole sisselogitud!")

        'Card activation
        LanguageIdEstVisitor.SetElementValue("Card activation", "Card activation")
        ' The Estonian RFID value is the English block's reworded sentence.
        LanguageIdEstVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
        LanguageIdEstVisitor.SetElementValue("Please try again !", "Please try again !")

        'Card activation is in process
        LanguageIdEstVisitor.SetElementValue("Card activation is in process", "Card activation is in process")

        'GDPR
        LanguageIdEstVisitor.SetElementValue("Your mobile number", "Your mobile number")
        LanguageIdEstVisitor.SetElementValue("Send", "Send")
        LanguageIdEstVisitor.SetElementValue("GDPRButton", "GDPR")

        'PIN code
        LanguageIdEstVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The Estonian PIN group is the shared English set.
        LanguageIdEstVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdEstVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdEstVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdEstVisitor.SetElementValue("OK", "OK")
        LanguageIdEstVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdEstVisitor.SetElementValue("SignIn", "SignIn")

        'Courier
        LanguageIdEstVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdEstVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The Estonian COVID texts are the English values.
        LanguageIdEstVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdEstVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdEstVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdEstVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdEstVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdEstVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdEstVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdEstVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdEstVisitor.SetElementValue("Valid", "Valid")
        LanguageIdEstVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdEstVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdEstVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdEstVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdEstVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdEstVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdEstVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        LanguageIdEstVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        ' The cloud-sync value maps to itself with PCNAME unchanged.
        LanguageIdEstVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The Estonian flag comes from flag_est.
        LanguageIdEstVisitor.LanguageFlag = My.Resources.Resources.flag_est

#End Region

        'Add languages for the visitor terminal form 
#Region "Italian Language"

        ' Italian is appended last. It translates the card-activation texts, help, GDPR, mobile
        ' number and Send. Its PIN, COVID, kiosk and cloud-sync values stay English, and it has no
        ' courier-screen keys.
        Dim LanguageIdItlVisitor As New VisitorLanguage
        LanguageIdItlVisitor.ID = LANGID_ITL
        LanguageIdItlVisitor.LanguageDisplayName = "Italian"
        LanguageIdItlVisitor.SetElementValue("Host", "Ospite")
        LanguageIdItlVisitor.SetElementValue("LoginButton", "Accedi")
        LanguageIdItlVisitor.SetElementValue("LogoutButton", "Disconnetti")
        LanguageIdItlVisitor.SetElementValue("ClearformButton", "Cancella modulo")
        LanguageIdItlVisitor.SetElementValue("LoginMultipleCheck", "Accesso per più persone della stessa azienda")
        ' This value uses typographic quotes around 'Accedi', the LoginButton value, and other
        ' Italian values use typographic apostrophes. The source file's encoding must preserve
        ' these characters, as it must for the accented letters in every block.
        LanguageIdItlVisitor.SetElementValue("WebCamInfo", "Ti verrà scattata una foto quando clicchi su ‘Accedi’")
        'InfoText 
        'Doesnt exist thus added key to all languaged tables and add values
        LanguageIdItlVisitor.SetElementValue("VisitorCompany", "Azienda")
        LanguageIdItlVisitor.SetElementValue("VisitorName", "Nome")
        LanguageIdItlVisitor.SetElementValue("NextButton", "Prossimo")
        LanguageIdItlVisitor.SetElementValue("StartButton", "Avvio")
        LanguageIdItlVisitor.SetElementValue("PreviousButton", "Precedente")
        LanguageIdItlVisitor.SetElementValue("FinishButton", "Fine")
        'ToolStrip Q&A
        'Resource.resx values & custom values 
        LanguageIdItlVisitor.SetElementValue("PrebookedVisitors", "Visitatori prenotati")
        LanguageIdItlVisitor.SetElementValue("NewVisitorCbItem", "Accedi come nuovo visitatore")
        'Attached to VisitorAsNewAlreadyRegistered Field 
        LanguageIdItlVisitor.SetElementValue("Question Number :", "Numero di domanda :")
        LanguageIdItlVisitor.SetElementValue("NewVisitorCbItemChooseName", "Scegli il nome")
        'Custom values for Login & Logout screens 
        LanguageIdItlVisitor.SetElementValue("Emergency", "Per l’elenco di emergenza premi F11")
        'Printing Visitor's Badge Dialog Info Text 
        LanguageIdItlVisitor.SetElementValue("PrintingBadgeDialogText", "Stampa del badge di un visitatore")
        LanguageIdItlVisitor.SetElementValue("PrintingParkingBadgeDialogText", "Stampa del badge per il parcheggio")
        'Host Image Suggestion 
        LanguageIdItlVisitor.SetElementValue("HostImageSuggestionText", "Suggerimento per l'ospite")
        'Visitor Not Allowed Please receptionist Dialog 
        LanguageIdItlVisitor.SetElementValue("VisitorNotAllowedDialogText", "Impossibile accedere, contattare l'amministratore")
        'Visitor Properties translation 
        LanguageIdItlVisitor.SetElementValue("VisitorIDNumber", "Numero ID")
        LanguageIdItlVisitor.SetElementValue("VisitorTelephone", "Telefono del visitatore")
        LanguageIdItlVisitor.SetElementValue("VisitorCellPhone", "Cellulare del visitatore")
        LanguageIdItlVisitor.SetElementValue("VisitorEmailID", "Mail del visitatore")
        LanguageIdItlVisitor.SetElementValue("VisitorDescription", "Descrizione del visitatore")
        LanguageIdItlVisitor.SetElementValue("VisitorDepartment", "Reparto del visitatore")
        LanguageIdItlVisitor.SetElementValue("VisitorLocation", "Sede del visitatore")
        LanguageIdItlVisitor.SetElementValue("VisitorCitizenship", "Cittadinanza del visitatore")
        LanguageIdItlVisitor.SetElementValue("VisitorCarRegistrationNo", "N.° di registrazione del veicolo del visitatore:")
        LanguageIdItlVisitor.SetElementValue("VisitorIDNumberExist", "Questo numero ID esiste già.")
        LanguageIdItlVisitor.SetElementValue("VisitorIDNumberEnterOrScan", "Inserisci il tuo numero ID o scansiona la tua carta d'identità")
        LanguageIdItlVisitor.SetElementValue("VisitorIDNumberNotFound", "Impossibile trovare il numero ID nel database. Contatta il tuo host")
        'FingerScan Prompt Wizard Information Text in Italian language 
        LanguageIdItlVisitor.SetElementValue("FingerScanPromptDialogHeaderText", "Scansione dell’impronta digitale")
        LanguageIdItlVisitor.SetElementValue("FingerScanPromptDialogInfoText", "Inserisci il dito nello scanner di impronte digitali. Per il prossimo accesso ti basterà inserire il dito nello scanner di impronte digitali.")
        ' The Italian closing line starts with 'secondi' and has no comma, so it reads only after
        ' a number placed before it.
        LanguageIdItlVisitor.SetElementValue("FingerScanPromptDialogCloseText", "secondi alla chiusura del modulo")
        LanguageIdItlVisitor.SetElementValue("FailureTextFingerScanningPromptText", "Impossibile acquisire l’immagine delle impronte digitali")
        LanguageIdItlVisitor.SetElementValue("FailLogonWithoutScanFingerPromptText", "Scansiona le tue impronte per connetterti")
        LanguageIdItlVisitor.SetElementValue("ClickHereToCloseNowText", "Clicca qui per chiudere ora")
        LanguageIdItlVisitor.SetElementValue("FingerScanActivactionText", "Lo scanner di impronte digitali è attivo. Se sei già registrato, ti basta scansionare l’impronta per accedere al sistema.")
        LanguageIdItlVisitor.SetElementValue("AlreadyScannedIDNumberDialogText", "Hai già scansionato la tua carta d'identità")
        LanguageIdItlVisitor.SetElementValue("SignHere", "Firma qui :")
        LanguageIdItlVisitor.SetElementValue("SignClear", "Cancella")
        LanguageIdItlVisitor.SetElementValue("SignCancel", "Annulla")
        LanguageIdItlVisitor.SetElementValue("SignNext", "Prossimo")
        LanguageIdItlVisitor.SetElementValue("SignInfoText", "Firma usando il mouse o il touchpad")

        'Staff Attendance 
        LanguageIdItlVisitor.SetElementValue("EmployeeNo", "Impiegato N.°")
        LanguageIdItlVisitor.SetElementValue("CheckIn", "Check in")
        LanguageIdItlVisitor.SetElementValue("CheckOut", "Check out")
        LanguageIdItlVisitor.SetElementValue("ElemId_DetailsButton", "Dettagli")
        LanguageIdItlVisitor.SetElementValue("StaffPressNameToSignIn", "Clicca sul nome per accedere")
        LanguageIdItlVisitor.SetElementValue("StaffListSearch", "Cerca")
        LanguageIdItlVisitor.SetElementValue("StaffCheckInOut", "Check in/out")
        LanguageIdItlVisitor.SetElementValue("StaffMyLogsHistory", "Cronologia registri")
        LanguageIdItlVisitor.SetElementValue("StaffAttendanceList", "Elenco delle presenze")
        LanguageIdItlVisitor.SetElementValue("StaffMyDetails", "Dettagli")

        'Emergency List
        LanguageIdItlVisitor.SetElementValue("EmergencyListActivation", "ATTIVAZIONE DI EMERGENZA")
        LanguageIdItlVisitor.SetElementValue("EmergencyListExit", "ESCI")
        LanguageIdItlVisitor.SetElementValue("EmergencyListPrintACopy", "STAMPA UNA COPIA")

        'Language Code
        LanguageIdItlVisitor.SetElementValue("Code", LANG_CODE_ITL)

        'Italian Words for Buttons (Currently using Native Language )
        LanguageIdItlVisitor.SetElementValue("ElemId_StaffButton", "Personale")
        LanguageIdItlVisitor.SetElementValue("ElemId_VisitorButton", "Visitatore")
        LanguageIdItlVisitor.SetElementValue("QueueButton", "Numero coda")
        LanguageIdItlVisitor.SetElementValue("QueueButtonSmall", "Coda")
        LanguageIdItlVisitor.SetElementValue("ElemId_CallButton", "Chiama")
        LanguageIdItlVisitor.SetElementValue("BackButton", "Indietro")
        LanguageIdItlVisitor.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nome (Inserisci nome e cognome)")

        'All behaviour messages 
        LanguageIdItlVisitor.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Prenotazione anticipata nel sistema effettuata. Contatta la reception per ulteriori informazioni.")

        'Card activation Form 
        LanguageIdItlVisitor.SetElementValue("CloseButton", "Chiudi")

        'GDPR translation of buttons and labels 
        LanguageIdItlVisitor.SetElementValue("AgreeButton", "Accetta")
        LanguageIdItlVisitor.SetElementValue("DisagreeButton", "Rifiuta")
        ' Italian uses RGPD in the email text and also in GDPRButton, the only block where the
        ' button text differs.
        LanguageIdItlVisitor.SetElementValue("EmailForGDPRText", "Indirizzo email per informazioni RGPD:")

        'Form variables
        LanguageIdItlVisitor.SetElementValue("HelpTextLabel", "Invia quando si chiude il modulo")

        'Header text 
        LanguageIdItlVisitor.SetElementValue("SolveZo", "SolveZo")
        LanguageIdItlVisitor.SetElementValue("EasyVisit", "EasyVisit")
        LanguageIdItlVisitor.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCam PopUp Form
        LanguageIdItlVisitor.SetElementValue("WebCamHeaderTextLable", "Guarda la fotocamera sopra questa scritta")
        LanguageIdItlVisitor.SetElementValue("WebCamPhotoTakenInSecTextLable", "La foto verrà scattata tra 10 secondi")
        LanguageIdItlVisitor.SetElementValue("WebCamConfirmationTextLable", "Ti piace la foto?")
        LanguageIdItlVisitor.SetElementValue("WebCamRetakeButton", "RIFALLA")
        LanguageIdItlVisitor.SetElementValue("WebCamNextButton", "PROSSIMO")

        'Queue number
        LanguageIdItlVisitor.SetElementValue("Get ticket here!", "Ottieni qui il biglietto!")

        'Check in messages
        LanguageIdItlVisitor.SetElementValue("You are not logged in!", "Nessun accesso effettuato!")

        'Card activation
        LanguageIdItlVisitor.SetElementValue("Card activation", "Attivazione del pass")
        ' Italian translates the RFID sentence itself rather than copying the English value.
        LanguageIdItlVisitor.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Attiva il tuo pass nel lettore RFID a destra. Aspetta la luce verde prima di rimuovere il pass.")
        LanguageIdItlVisitor.SetElementValue("Please try again !", "Riprova !")
        ' HelpMessage and HelpButton hold Italian text here; German is the only other block with
        ' translated help keys.
        LanguageIdItlVisitor.SetElementValue("HelpMessage", "Messaggio di aiuto !")
        LanguageIdItlVisitor.SetElementValue("HelpButton", "Aiuto")

        'Card activation is in process
        LanguageIdItlVisitor.SetElementValue("Card activation is in process", "Attivazione del pass in corso")

        'GDPR
        LanguageIdItlVisitor.SetElementValue("Your mobile number", "Il tuo numero di cellulare")
        ' Send is 'Invia' in Italian, one of the two blocks that translate it.
        LanguageIdItlVisitor.SetElementValue("Send", "Invia")
        LanguageIdItlVisitor.SetElementValue("GDPRButton", "RGPD")

        'PIN code
        LanguageIdItlVisitor.SetElementValue("Get Pin Code", "Get PIN code")
        ' The Italian PIN group is the shared English set.
        LanguageIdItlVisitor.SetElementValue("Enter PIN Code", "Enter PIN Code")
        LanguageIdItlVisitor.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
        LanguageIdItlVisitor.SetElementValue("* PIN code is wrong!", "* PIN code is wrong!")
        LanguageIdItlVisitor.SetElementValue("OK", "OK")
        LanguageIdItlVisitor.SetElementValue("Cancel", "Cancel")

        'sign-in
        LanguageIdItlVisitor.SetElementValue("SignIn", "SignIn")

        'Courier
        LanguageIdItlVisitor.SetElementValue("Courier", "Courier")

        'Covid-19
        LanguageIdItlVisitor.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
        ' The Italian COVID texts are the English values.
        LanguageIdItlVisitor.SetElementValue("Scan QR Code", "Scan QR Code")
        LanguageIdItlVisitor.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        LanguageIdItlVisitor.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        LanguageIdItlVisitor.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")
        LanguageIdItlVisitor.SetElementValue("Please scan QR", "Please scan QR")
        LanguageIdItlVisitor.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
        LanguageIdItlVisitor.SetElementValue("Invalid", "Invalid")
        LanguageIdItlVisitor.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
        LanguageIdItlVisitor.SetElementValue("Valid", "Valid")
        LanguageIdItlVisitor.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
        LanguageIdItlVisitor.SetElementValue("Register visit", "Register visit")
        LanguageIdItlVisitor.SetElementValue("In/Out with QR", "In/Out with QR")
        LanguageIdItlVisitor.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        LanguageIdItlVisitor.SetElementValue("Check In/Out with code", "Check In/Out with code")
        LanguageIdItlVisitor.SetElementValue("What are you interested in?", "What are you interested in?")

        'Kiosk
        LanguageIdItlVisitor.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
        LanguageIdItlVisitor.SetElementValue("Invalid ID number", "Invalid ID number")

        ' The cloud-sync value maps to itself and keeps PCNAME.
        LanguageIdItlVisitor.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Mobile cloud sync is not running, check pc PCNAME")

        ' The Italian flag comes from flag_itl, the last flag assignment before the objects are
        ' appended.
        LanguageIdItlVisitor.LanguageFlag = My.Resources.Resources.flag_itl

#End Region


        ' Objects are appended only here, after all of them are built, and their positions in
        ' LanguageList follow the order of these lines. Nothing in this method checks whether
        ' LanguageList already holds these IDs. A second call appends eleven more objects unless
        ' LanguageList.Add itself refuses them.
        LanguageList.Add(LanguageIdSweVisitor)
        LanguageList.Add(LanguageIdEngVisitor)
        LanguageList.Add(LanguageIdNoVisitor)
        LanguageList.Add(LanguageIdDenVisitor)
        LanguageList.Add(LanguageIdGerVisitor)
        LanguageList.Add(LanguageIdAusVisitor)
        LanguageList.Add(LanguageIdPolVisitor)
        LanguageList.Add(LanguageIdFinVisitor)
        ' Latvian is appended ninth, between Finnish and Estonian, even though it carries no text
        ' keys.
        LanguageList.Add(LanguageIdLatVisitor)
        LanguageList.Add(LanguageIdEstVisitor)
        ' Italian is appended last, so it takes the final position of the eleven added here.
        LanguageList.Add(LanguageIdItlVisitor)


    End Sub

#End Region

End Class
