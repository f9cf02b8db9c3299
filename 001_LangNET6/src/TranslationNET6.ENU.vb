Partial Public Module TranslationNET6

    ''' <summary>
    ''' Maps a message number to its fixed English text. Every Integer is accepted. A numbered Case
    ''' returns its literal, and any other value falls through to the "Not specified" return after
    ''' the Select. No shared state is read or written, so the same index always gives the same
    ''' text. The module is Partial, so other members of TranslationNET6 can live in other files of
    ''' this namespace.
    ''' </summary>
    Public Function ENU(Index As Integer) As String
        ' The Try covers the whole Select, so any Case added later that calls other code keeps the
        ' same contract as the literal returns. A failure inside it comes back as text through the
        ' Catch, and no exception reaches the caller.
        Try
            ' Visual Basic tests the Case values from top to bottom and stops at the first match.
            ' If a number appeared a second time further down, that later Case could never be
            ' reached. Each index must therefore stay unique, and a new message needs an unused
            ' number.
            Select Case Index
                Case 0
                    ' Index 0 returns the same words as the fallback for an unknown index. From
                    ' the returned text alone, a caller cannot tell index 0 apart from a number
                    ' that has no entry.
                    Return "Not specified"
                ' Texts 1 to 23 all deal with updating an existing copy. The Select uses only the
                ' exact number and takes no account of grouping, so a new message placed among
                ' them still needs a number that no other Case already uses.
                Case 1
                    Return "The following application will support you during the update process."
                Case 2
                    Return "Currently updating:"
                ' Labels such as 3, 4 and 5 end in a colon with no space after it. Compare 488
                ' "Computer: ", which keeps a trailing space. A value joined straight onto one of
                ' these colon-only labels meets the colon with no gap, so the spacing has to come
                ' from wherever the value is placed.
                Case 3
                    Return "Current version:"
                Case 4
                    Return "New version:"
                Case 5
                    Return "Usage:"
                Case 6
                    Return "Do not overwrite updated information that has already been saved"
                Case 7
                    Return "Continue"
                Case 8
                    Return "Finish"
                ' A single line break splits this greeting into two lines. The space before vbCrLf
                ' stays at the end of the first line. The second line is just the one word
                ' "update".
                Case 9
                    Return "Welcome to Get WSUS Content .NET " & vbCrLf & "update"
                ' Texts 10 and 11 hold the two ways of running the program, as a portable copy or
                ' an installed one. The word "Installed" in 11 comes back again at 336 and 390,
                ' and each of those three numbers is looked up on its own.
                Case 10
                    Return "Portable"
                Case 11
                    Return "Installed"
                ' Texts 12 and 32 differ only in the word "update" versus "setup". Because they
                ' are separate Cases, wording changed in one stays out of the other.
                Case 12
                    Return "Please start update as administrator."
                Case 13
                    ' Two carriage return and line feed pairs in a row end the first sentence and
                    ' leave one empty line before the next paragraph. Removing one pair would
                    ' close up that gap.
                    Return "Update can not update the existing version. " & vbCrLf & vbCrLf & "Please uninstall the current version and reinstall the new version using the setup application and use the data of the previous version."
                Case 14
                    Return "There is no need to update."
                Case 15
                    Return "Please close Get WSUS Content .NET first."
                Case 16
                    Return "Please specify a path."
                Case 17
                    Return "Please specify the correct path to the portable version."
                Case 18
                    ' The trailing space separates this text from anything appended after it.
                    ' Trimming it would join the appended value straight onto "version".
                    Return "Updating to version "
                Case 19
                    Return "Please specify the correct path to the folder where the portable Get WSUS Content .NET has been stored."
                ' Texts 16 and 20 are identical, and so are 17 and 21. Each index is its own key,
                ' so editing one leaves the other unchanged.
                Case 20
                    Return "Please specify a path."
                Case 21
                    Return "Please specify the correct path to the portable version."
                ' "File:" is returned by 22, 315, 1206, 1221 and 1276. The same word with a
                ' trailing space, "File: ", is at 495 and 662. Choosing between the two forms
                ' decides whether a following value needs its own leading space.
                Case 22
                    Return "File:"
                Case 23
                    Return "Updating Get WSUS Content .NET"
                Case 24
                    Return "Welcome"
                Case 25
                    Return "Welcome to Get WSUS Content .NET"
                Case 26
                    ' The two line-break pairs give three fixed lines. Text added to one line does
                    ' not reflow into the next.
                    Return "Setup is about to install Get WSUS Content .NET on your computer " & vbCrLf & "and will create basic settings for you. You can make any " & vbCrLf & "changes on the settings later by using the application."
                ' Unlike text 9, there is no space before the vbCrLf here, so the line break alone
                ' separates "on" from "this". Removing the break would join the two words.
                Case 27
                    Return "Windows Server Update Services are running on" & vbCrLf & "this computer"
                Case 28
                    Return "I am using the Windows Update Agent"
                Case 29
                    Return "I want to use the application as a portable version"
                Case 30
                    ' This repeats text 7, and text 74 repeats text 8. Each number is looked up on
                    ' its own, so a change to one does not carry over to the other.
                    Return "Continue"
                Case 31
                    Return "Finish"
                ' This is the setup twin of text 12, and the two sentences differ by one word. An
                ' edit to one leaves the other unchanged.
                Case 32
                    Return "Please start setup as administrator."
                Case 33
                    Return "Select package"
                Case 34
                    Return "Please select a component"
                ' The two vbCrLf pairs split this prompt into three lines. The second and third
                ' lines end and begin mid-sentence, so their lengths are fixed by hand.
                Case 35
                    Return "Please select the portable part you want to use." & vbCrLf & "You can use the application with all " & vbCrLf & "settings on different computers."
                ' Texts 36 and 37 are two alternative choices, and each carries one line break at
                ' a different point. Adding words before a break lengthens only that line, because
                ' nothing here rewraps the text.
                Case 36
                    Return "I want to use Get WSUS Content .NET for Windows Server " & vbCrLf & "update services portable"
                Case 37
                    Return "I want to use Get WSUS Content .NET for the " & vbCrLf & "portable Windows Update Agent"
                ' "Back" here is bare. The button-like wording "< Back" at 1176 and "Next >" at
                ' 1177 are separate entries, so changing this one does not change those.
                Case 38
                    Return "Back"
                Case 39
                    Return "Please specify the version you are using."
                Case 40
                    ' Texts 40, 48, 54, 58 and 64 number the setup steps against a fixed total of
                    ' five written into each string. Adding or removing a step means editing all
                    ' five texts.
                    Return "Step 1 of 5"
                Case 41
                    Return "Specify storage location"
                Case 42
                    Return "Please specify the target folder where Get WSUS Content .NET" & vbCrLf & "should be installed and the folder where all updates should be " & vbCrLf & "stored."
                Case 43
                    Return "Program directory"
                Case 44
                    Return "Storage location updates"
                Case 45
                    Return "Browse"
                ' The key combination in this text is wording only. Nothing in this function binds
                ' a key, and the similar text at 1172 spells the combination differently under its
                ' own number.
                Case 46
                    Return "Start WSUS Content .NET with Ctrl+G"
                Case 47
                    Return "The application folder already exists. Please specify another folder."
                Case 48
                    Return "Step 2 of 5"
                Case 49
                    Return "Create more settings"
                Case 50
                    Return "Please specify where setup should create the link"
                Case 51
                    Return "Desktop"
                ' The parenthesised note is part of the literal. Text 1174 holds a longer wording
                ' of the same choice, with its own note, under its own number.
                Case 52
                    Return "Control panel (requires re-start)"
                Case 53
                    Return "I want to re-start the computer later"
                Case 54
                    Return "Step 3 of 5"
                Case 55
                    Return "Selecting additional components"
                Case 56
                    ' The three carriage return and line feed pairs split this text into four
                    ' fixed lines. Line lengths here are set by hand, not by wrapping.
                    Return "On the installation of the updates on older target systems and at" & vbCrLf & "a later point in time, additional components are required. Please" & vbCrLf & "mark the checkbox if you plan to use any of the target systems " & vbCrLf & "below and have them installed there."
                ' Text 57 lists older systems in one string. Text 1180 repeats the list inside a
                ' full sentence and names the last system slightly differently, and the two are
                ' independent keys.
                Case 57
                    Return "Windows 2000, Server 2000, Windows XP or Server 2003"
                Case 58
                    Return "Step 4 of 5"
                Case 59
                    Return "Downloading additional components"
                Case 60
                    Return "The files required for the execution of the application will" & vbCrLf & "be downloaded. Please specify a proxy server if you are using" & vbCrLf & "one to access the internet."
                Case 61
                    Return "I am using a proxy server"
                ' "Address:" and "Port:" at 62 and 63 come back as 1184 and 1185. Each pair is
                ' kept separately, so both pairs must be edited if the wording should stay in
                ' step.
                Case 62
                    Return "Address:"
                Case 63
                    Return "Port:"
                Case 64
                    Return "Step 5 of 5"
                Case 65
                    Return "Thank you!"
                Case 66
                    Return "Setup has collected all the necessary information in order" & vbCrLf & "to be able to install the application according to" & vbCrLf & "your requirements."
                Case 67
                    Return "Mode"
                Case 68
                    Return "Mode selection"
                Case 69
                    Return "Please specify what mode you want."
                ' Texts 70 and 72 name the two modes. The description of each follows at the next
                ' number, 71 and 73. This pattern of a choice then its explanation only holds by
                ' numbering, and the Select does not enforce it.
                Case 70
                    Return "I want the Express Mode"
                Case 71
                    ' The three line-break pairs give four fixed lines, split in the middle of the
                    ' sentence.
                    Return "With a single click, your computer will be fully and " & vbCrLf & "automatically analyzed. Updates will be downloaded," & vbCrLf & "recorded, saved on a USB mass storage device and " & vbCrLf & "finally a link will be created on your desktop."
                Case 72
                    Return "I want the Expert Mode"
                Case 73
                    Return "You must carry out all the above steps manually and you " & vbCrLf & "are in total control."
                Case 74
                    Return "Products selection"
                Case 75
                    Return "Supported products"
                Case 76
                    Return "My selection"
                Case 77
                    Return "Initial setup"
                Case 78
                    Return "Summary"
                Case 79
                    Return "Below, you will see the settings you have chosen. " & vbCrLf & "You can change the update folder in the general options. " & vbCrLf & "Setup will now create the directories and start the " & vbCrLf & "program or restart your computer."
                Case 80
                    Return "Update folder:"
                Case 81
                    Return "Program folder:"
                Case 82
                    Return "Update source:"
                ' "Finish" is returned by 8, 31 and 83, each as its own Case. A wording change
                ' meant for every finish button has to touch all three.
                Case 83
                    Return "Finish"
                Case 84
                    Return "Abort"
                Case 85
                    Return "No working internet connection could be found. Please make sure that there is at least one working internet connection available."
                Case 86
                    Return "Please specify a proxy server."
                Case 87
                    Return "Please specify a port."
                ' Texts 88 and 89 are a pair: a progress message ending in "please wait..." and a
                ' short title without it. The same pattern repeats through the table, for example
                ' 92 and 93, or 566 and 567, and each half keeps its own number.
                Case 88
                    Return "Loading components, please wait..."
                Case 89
                    Return "Loading components"
                Case 90
                    ' Indices 90 and 91 frame a location. The trailing space here sits before the
                    ' inserted path. Text 91 starts with the full stop that ends the first
                    ' sentence, so the path must not end with its own period.
                    Return "The management file has already been found in "
                Case 91
                    ' The leading period closes the sentence begun in text 90, after the inserted
                    ' location. The same pair of texts is repeated at 429 and 430.
                    Return ". The file will not be overwritten."
                Case 92
                    Return "Copying files, please wait..."
                Case 93
                    Return "Copying files"
                ' Texts 94, 426, 531 and 855 all report an outdated Windows Update Agent in four
                ' different wordings. Three of them end in a question and 855 ends in an
                ' instruction. Each is a separate key.
                Case 94
                    Return "The application has detected that your Windows update Agent is not up to date. Would you like to update it now?"
                Case 95
                    Return "Processing selection, please wait..."
                Case 96
                    Return "Selection"
                ' "Error" also appears at 511. The two Cases are independent, so each keeps
                ' whatever wording it is given.
                Case 97
                    Return "Error"
                Case 98
                    Return "Miscellaneous applications"
                Case 99
                    Return "Miscellaneous"
                Case 100
                    Return "Windows Server update Services version"
                Case 101
                    Return "Please select products you want to use"
                Case 102
                    Return "Managing update archive"
                Case 103
                    Return "Please select one of the options"
                Case 104
                    Return "These choices allow you to manage your personal" & vbCrLf & "update archive and select updates for later" & vbCrLf & "installation."
                Case 105
                    Return "Manage archives"
                Case 106
                    Return "Remove outdated updates"
                Case 107
                    Return "Select missing updates for installation"
                Case 108
                    Return "Select updates for installation"
                Case 109
                    Return "Integrate updates"
                Case 110
                    Return "Selection of files"
                ' "Found files:" is returned by 111, 125 and 473, while 891 reads "Files found".
                ' All four are separate entries with no link between them.
                Case 111
                    Return "Found files:"
                Case 112
                    Return "Files to download:"
                Case 113
                    Return "Information:"
                Case 114
                    Return "Knowledge Base number:"
                Case 115
                    Return "Detailed information and description:"
                Case 116
                    Return "Installed:"
                Case 117
                    Return "Date of publication:"
                ' This label has no trailing space. Text 500 holds the same words with a space
                ' after the colon, ready for a number placed directly after it. For example, 500
                ' followed by 250 reads "Maximum size in MB: 250".
                Case 118
                    Return "Maximum size in MB:"
                ' Text 119 ends at the colon. Texts 445 and 714 repeat it with a trailing space,
                ' so a count placed after them, such as 12, reads "Number of selected files: 12"
                ' with no extra separator.
                Case 119
                    Return "Number of selected files:"
                Case 120
                    Return "Target:"
                ' The same words return at 715 with a trailing space added. Text 120 "Target:"
                ' likewise has the spaced forms 446 and 716.
                Case 121
                    Return "Files not yet available in the target folder:"
                Case 122
                    Return "Maximum volume to transfer in MB:"
                ' "Computer:" is returned by 123, 156, 207, 294, 310 and 1297. There are two more
                ' forms: "Computer: " with a trailing space at 488 and 630, and "Computer:;" with
                ' a semicolon at 620. Each form leads to a different joining rule for the value
                ' that follows.
                Case 123
                    Return "Computer:"
                Case 124
                    Return "Selection of files"
                Case 125
                    Return "Found files:"
                Case 126
                    Return "Files to copy:"
                Case 127
                    Return "Original file name:"
                Case 128
                    Return "Path:"
                Case 129
                    Return "Size in MB:"
                Case 130
                    Return "Created on:"
                Case 131
                    Return "Update IDs:"
                Case 132
                    Return "Volume to be transfered in MB:"
                Case 133
                    Return "Installation type:"
                ' "WSUS-Server:" is repeated at 157 and 307. Each occurrence is its own Case, so
                ' one can be reworded while the others stay as they are.
                Case 134
                    Return "WSUS-Server:"
                Case 135
                    Return "User ID"
                Case 136
                    Return "Enter username and password"
                Case 137
                    Return "Please enter your username and password in the following dialog using to the following pattern."
                Case 138
                    ' The backslash is an ordinary character in Visual Basic string literals, so
                    ' the text shows exactly as written.
                    Return "Username: Computername\Administrator"
                Case 139
                    Return "Do not show this dialog again"
                ' "OK" also appears at 223, 227, 229, 231 and 1425. Each copy is a separate entry,
                ' so changing one leaves the others unchanged.
                Case 140
                    Return "OK"
                Case 141
                    Return "Overview"
                Case 142
                    Return "Information"
                Case 143
                    Return "I want all missing updates to be shown"
                Case 144
                    Return "I want all new updates from this month to be shown"
                Case 145
                    Return "I want all updates to be shown"
                Case 146
                    Return "Export"
                Case 147
                    Return "Creating report"
                Case 148
                    Return "Create report for computer"
                Case 149
                    Return "You can create a report for this computer or" & vbCrLf & "for another computer in the network."
                Case 150
                    Return "Create report for this computer"
                Case 151
                    Return "Create report for another computer"
                ' "Use name or IP address" is returned by 152, 238, 1200, 1219 and 1271, and 290
                ' has a variant with the word "computer". None of these refers to another, so the
                ' wording can drift apart if only some are edited.
                Case 152
                    Return "Use name or IP address"
                Case 153
                    Return "Available computers"
                Case 154
                    Return "Please select a computer"
                Case 155
                    Return "Please select a computers from the ones available on this WSUS-Server. The associated updates will be identifed."
                Case 156
                    Return "Computer:"
                Case 157
                    Return "WSUS-Server:"
                Case 158
                    Return "Operating System:"
                Case 159
                    Return "Version:"
                Case 160
                    Return "Architecture:"
                Case 161
                    Return "Service Pack:"
                Case 162
                    Return "IP address:"
                ' "Download" here and at 545 are separate entries with identical text.
                Case 163
                    Return "Download"
                Case 164
                    Return "Path:"
                ' The same words return at 170. Two numbers give one visible result, and either
                ' can change without affecting the other.
                Case 165
                    Return "Current download information"
                Case 166
                    Return "Source file:"
                Case 167
                    Return "Target file:"
                Case 168
                    Return "Size in MB:"
                Case 169
                    Return "Created on:"
                Case 170
                    Return "Current download information"
                Case 171
                    Return "Description:"
                ' This text ends with neither a space nor a colon. Anything joined straight after
                ' it would touch the word "visit", so a separator has to be added where the value
                ' is placed.
                Case 172
                    Return "For more information visit"
                Case 173
                    Return "Options"
                Case 174
                    Return "Please select your options"
                Case 175
                    Return "They are valid for the complete application " & vbCrLf & "and can only be changed by the administrator."
                Case 176
                    Return "You can make common and particular settings and " & vbCrLf & "carry out common tasks. You can find " & vbCrLf & "them in the respective tabs."
                ' Texts 177 to 183 give seven short category names. A later run, 884 to 890, holds
                ' seven names as well, but 178 WSUS comes before 179 WUA while 885 and 886 put the
                ' two the other way round. Stepping through the numbers of one run therefore does
                ' not give the order of the other.
                Case 177
                    Return "General"
                Case 178
                    Return "WSUS"
                Case 179
                    Return "WUA"
                Case 180
                    Return "Languages"
                Case 181
                    Return "Environment"
                Case 182
                    Return "Mass storage device"
                Case 183
                    Return "Expert"
                Case 184
                    Return "Storage location"
                Case 185
                    Return "Target folder:"
                Case 186
                    Return "Adopt update directory from another version"
                Case 187
                    Return "More settings"
                Case 188
                    Return "Manage updates after download"
                Case 189
                    Return "The installation of the updates will be made from the hard disk"
                Case 190
                    Return "Use Expert Mode"
                Case 191
                    Return "SQL-Server name:"
                Case 192
                    Return "Database:"
                Case 193
                    Return "Click here to designate a file to the update"
                Case 194
                    Return "Click here to create a list with all files on the WSUS-Server."
                Case 195
                    Return "Click here to connect the computer with a WSUS-Server"
                Case 196
                    Return "More settings"
                Case 197
                    Return "Update source"
                Case 198
                    Return "Windows Update Agent version:"
                Case 199
                    Return "Click here to download updates for Office, Visual Studio and more"
                Case 200
                    Return "Click here to restart the update service"
                Case 201
                    Return "Languages available"
                ' The single quotes around 'Add' are ordinary apostrophes inside a double-quoted
                ' Visual Basic string. Only a double quote would need doubling, so they appear
                ' exactly as typed.
                Case 202
                    Return "This list holds all available languages. " & vbCrLf & "Please select the languages of your " & vbCrLf & "choice and click 'Add' afterwards."
                Case 203
                    Return "Add"
                Case 204
                    Return "Selected and related languages"
                ' Four vbCrLf pairs split this text into five fixed lines. They follow "you",
                ' "be", the program name and "language". Removing one break merges the two lines
                ' around it.
                Case 205
                    Return "Here you will find the languages you" & vbCrLf & "have selected until now. They will be" & vbCrLf & "evaluated by Get WSUS Content .NET" & vbCrLf & "for the different dialogs on language" & vbCrLf & "dependent products."
                Case 206
                    Return "Remove"
                Case 207
                    Return "Computer:"
                Case 208
                    Return "IP address:"
                Case 209
                    Return "System:"
                Case 210
                    Return "System type:"
                Case 211
                    Return "Version:"
                Case 212
                    Return "User:"
                Case 213
                    Return "Framework:"
                Case 214
                    Return "Application:"
                Case 215
                    Return "Compiled:"
                Case 216
                    Return "Set drives"
                Case 217
                    Return "Drive:"
                Case 218
                    Return "Create bootable USB mass storage device"
                Case 219
                    Return "USB mass storage device:"
                Case 220
                    Return "Show in Explorer"
                ' The percent sign is an ordinary character in a Visual Basic string literal, so
                ' "%:" appears as written. The same label returns at 1335, and the MB form at 222
                ' returns at 1336.
                Case 221
                    Return "Primary partition in %:"
                Case 222
                    Return "Primary partition in MB:"
                Case 223
                    Return "OK"
                Case 224
                    Return "Settings"
                Case 225
                    Return "Suggest recommended values in the management dialog"
                Case 226
                    Return "More tools"
                Case 227
                    Return "OK"
                Case 228
                    Return "Information"
                Case 229
                    Return "OK"
                Case 230
                    Return "Supported Microsoft products"
                Case 231
                    Return "OK"
                Case 232
                    Return "About"
                Case 233
                    Return "Missing updates"
                Case 234
                    Return "Select missing updates"
                Case 235
                    Return "Please specify for which computer you want to select the" & vbCrLf & "missing updates. You can choose between this computer " & vbCrLf & "and a network computer."
                Case 236
                    Return "Missing updates on this computer"
                Case 237
                    Return "Missing updates on network computer"
                Case 238
                    Return "Use name or IP address"
                Case 239
                    Return "Selecting components to install"
                Case 240
                    Return "Please select the products to install"
                Case 241
                    Return "Supported products"
                Case 242
                    Return "My selection"
                Case 243
                    Return "Selection integration"
                Case 244
                    Return "Please select a product category"
                Case 245
                    Return "Some Microsoft products allow you to integrate the updates " & vbCrLf & "into the Product DVD. As a result the updates are already " & vbCrLf & "available after the first product installation."
                Case 246
                    Return "Windows"
                Case 247
                    Return "Office"
                ' Text 248 writes "64-bit", while 1262 and 1263 write "32bit" and "64bit". These
                ' are separate strings, so each keeps its own spelling unless edited.
                Case 248
                    Return "I am using the 64-bit version"
                Case 249
                    Return "Manage image"
                Case 250
                    Return "Configuration"
                Case 251
                    Return "System:"
                ' "WADK:" appears again at 460, and "WAIK:" appears at 462 and 1239. The matching
                ' download questions at 253, 461, 463 and 1241 are separate texts with slightly
                ' different wording.
                Case 252
                    Return "WADK:"
                Case 253
                    Return "Where can I get/download the WADK?"
                Case 254
                    Return "Sources"
                Case 255
                    Return "Image:"
                ' "Index:" returns at 1245 under its own number.
                Case 256
                    Return "Index:"
                Case 257
                    Return "What index do I have to specify?"
                Case 258
                    Return "Updates:"
                Case 259
                    Return "Files:"
                Case 260
                    Return "Actions"
                Case 261
                    Return "Open image"
                Case 262
                    Return "Identify integrated packets"
                Case 263
                    Return "Integrate updates"
                Case 264
                    Return "Integrate more files"
                Case 265
                    Return "Close image and save changes"
                Case 266
                    Return "Close image and discard changes"
                Case 267
                    Return "Discard changes (if problems arise)"
                Case 268
                    Return "Create ISO file"
                Case 269
                    Return "Knowledge Base article number"
                Case 270
                    Return "Please specify the KB article number"
                ' The quoted word 'Continue' here is typed into this sentence. It is not read from
                ' text 7 or 30, so renaming that button does not change this instruction.
                Case 271
                    Return "The Knowledge Base article number is associated with the updates. Please enter this number individually and press 'Continue'."
                Case 272
                    Return "Knowledge Base Article number:"
                Case 273
                    Return "Update ID"
                Case 274
                    Return "Please enter an update identifier"
                ' The "40-digit" in this sentence is wording only. This function checks no
                ' identifier length, so the sentence and any real check can differ.
                Case 275
                    Return "The update identifier denotes a unique update and consists of a 40-digit character and number combination"
                Case 276
                    Return "Update ID:"
                Case 277
                    Return "Selection of files"
                Case 278
                    Return "Files found and already recorded:"
                Case 279
                    Return "Files to copy:"
                Case 280
                    Return "Source:"
                Case 281
                    Return "Total size in MB:"
                Case 282
                    Return "Files found and already recorded:"
                Case 283
                    Return "Removing files"
                Case 284
                    Return "Removing outdated files"
                Case 285
                    Return "The following summary represents the updates no longer considered necessary by the Windows Update Agent."
                Case 286
                    Return "Computer names"
                Case 287
                    Return "Please enter a computer name"
                Case 288
                    Return "Please specify a computer that will be analyzed with " & vbCrLf & "the Windows Update Agent. The updates can then be" & vbCrLf & "downloaded."
                Case 289
                    Return "Name:"
                Case 290
                    Return "Use computer name or IP address"
                Case 291
                    Return "Show information"
                Case 292
                    Return "Please specify a computer name"
                Case 293
                    Return "The information below will be collected and shown " & vbCrLf & "for the selected computer."
                Case 294
                    Return "Computer:"
                Case 295
                    Return "Operating System:"
                Case 296
                    Return "Version:"
                Case 297
                    Return "Service Pack:"
                Case 298
                    Return "Architecture:"
                Case 299
                    Return "Processor:"
                Case 300
                    Return "Preparation"
                Case 301
                    Return "Copy Product DVD"
                Case 302
                    Return "The Product DVD is the installation media with which the software will be " & vbCrLf & "installed. Data already available in the target folder will be overwritten " & vbCrLf & "during data transfer."
                Case 303
                    Return "Procedure in progress, please wait..."
                Case 304
                    Return "I do not want to copy the Product DVD to the hard drive"
                Case 305
                    Return "Connect to a WSUS-Server"
                Case 306
                    Return "Please enter the following information to create a short-term connection with a WSUS-Server"
                Case 307
                    Return "WSUS-Server:"
                Case 308
                    Return "WSUS-Status-Server:"
                Case 309
                    Return "Computer group:"
                Case 310
                    Return "Computer:"
                Case 311
                    Return "Example: https://server.example:8531"
                Case 312
                    Return "Edit update file"
                Case 313
                    Return "Number of old records:"
                Case 314
                    Return "Number of new records:"
                Case 315
                    Return "File:"
                Case 316
                    Return "Parameter:"
                Case 317
                    Return "Operating System:"
                Case 318
                    Return "Language:"
                Case 319
                    Return "Type:"
                Case 320
                    Return "Description:"
                Case 321
                    Return "Save"
                Case 322
                    Return "Show information"
                Case 323
                    Return "Show update information"
                Case 324
                    Return "Please select a KB-Number. " & vbCrLf & "The appropriate information will be shown."
                Case 325
                    Return "KB-Number:"
                Case 326
                    Return "Sort in ascending order"
                Case 327
                    Return "Selected computer:"
                Case 328
                    Return "Enter KB-Number:"
                Case 329
                    Return "Current information:"
                Case 330
                    Return "Refresh information"
                Case 331
                    Return "Information"
                Case 332
                    Return "Title"
                Case 333
                    Return "Description"
                Case 334
                    Return "Degree of difficulty"
                Case 335
                    Return "Published"
                Case 336
                    Return "Installed"
                Case 337
                    Return "Product"
                Case 338
                    Return "Class"
                Case 339
                    Return "Export"
                Case 340
                    Return "Select type"
                Case 341
                    Return "Please select one of the options"
                Case 342
                    Return "You can download updates for different computers " & vbCrLf & "and create a report."
                Case 343
                    Return "Download updates for this computer"
                Case 344
                    Return "Download updates for network computers"
                Case 345
                    Return "Download updates for foreign computers"
                Case 346
                    Return "Create report for different computers"
                Case 347
                    Return "Recording updates"
                Case 348
                    Return "Updates not yet recorded"
                Case 349
                    Return "Product"
                Case 350
                    Return "Type"
                Case 351
                    Return "Data records to be saved"
                Case 352
                    Return "Description"
                Case 353
                    Return "Size"
                Case 354
                    Return "Number of files not yet recorded"
                Case 355
                    Return "More products"
                Case 356
                    Return "Preparation"
                Case 357
                    Return "Parameter:"
                Case 358
                    Return "What parameters are available?"
                Case 359
                    Return "Operating System:"
                Case 360
                    Return "Type:"
                Case 361
                    Return "Language:"
                Case 362
                    Return "Never delete selected file(s)"
                Case 363
                    Return "Never reuse selected file(s)"
                Case 364
                    Return "Save"
                Case 365
                    ' The same welcome line is at 25 and 365. The three indices are independent.
                    Return "Welcome to Get WSUS Content .NET"
                Case 366
                    Return "Please select one of the tasks on the left side. By using the buttons 'Next' and 'Back' " & vbCrLf & "in the lower section you can move within the tasks."
                Case 367
                    Return "Search for updates"
                Case 368
                    Return "Show update information"
                Case 369
                    Return "Manage personal update archive"
                Case 370
                    Return "Execute as different user"
                Case 371
                    Return "Set general options"
                Case 372
                    Return "User Identification"
                Case 373
                    Return "Computer name:"
                Case 374
                    Return "Administrator password:"
                Case 375
                    Return "Select type"
                Case 376
                    Return "Please select one of the options"
                Case 377
                    Return "You can copy updates based on various criteria from the " & vbCrLf & "WSUS-Server and select updates for installation later."
                Case 378
                    Return "Query KB-Numbers"
                Case 379
                    Return "Update ID"
                Case 380
                    Return "All downloaded files"
                Case 381
                    Return "Computer"
                Case 382
                    Return "Clipboard"
                Case 383
                    Return "Select updates for installation"
                Case 384
                    Return "Enter search word"
                ' The trailing space after the colon lets a count follow directly. For example,
                ' this text followed by 7 reads "Number of files selected for download: 7".
                Case 385
                    Return "Number of files selected for download: "
                ' Text 386 opens the sentence that text 387 closes. For example, 386, then
                ' "a.cab", then 387 reads "The file a.cab from the Microsoft Download Catalog
                ' caused an error on selection."
                Case 386
                    Return "The file "
                Case 387
                    ' The leading space separates the file name inserted after text 386 from the
                    ' word "from".
                    Return " from the Microsoft Download Catalog caused an error on selection."
                Case 388
                    Return "KB-Number"
                Case 389
                    Return "Title"
                Case 390
                    Return "Installed"
                Case 391
                    Return "File"
                Case 392
                    Return "Present"
                Case 393
                    Return "Download URL"
                Case 394
                    Return "Published"
                Case 395
                    Return "Computer"
                Case 396
                    Return "Operating system"
                Case 397
                    Return "Operating system version"
                ' Texts 398, 402 and 573 are three wordings of one heading, and each ends with a
                ' colon and a space so a name or list can follow.
                Case 398
                    Return "Following updates are not installed on this computer: "
                Case 399
                    Return "Information for "
                ' Texts 400 and 401 are the plain answers "Yes" and "No". They are separate from
                ' any other yes or no wording in the table.
                Case 400
                    Return "Yes"
                Case 401
                    Return "No"
                Case 402
                    Return "Following updates are not installed on the computer: "
                Case 403
                    Return "Search for updates (Express Mode)"
                Case 404
                    Return "Search for updates (Expert Mode)"
                ' Texts 405 and 406 frame two names. For example, 405, then SRV01, then 406, then
                ' DB1 reads "Identify SQL Server: SRV01, Database: DB1". Text 406 starts with its
                ' own comma and space, so the first name must not end with punctuation.
                Case 405
                    Return "Identify SQL Server: "
                Case 406
                    Return ", Database: "
                Case 407
                    Return "Download driver (Local)"
                Case 408
                    Return "Download driver (Network)"
                Case 409
                    Return "View descriptions"
                Case 410
                    Return "Edit update database"
                Case 411
                    Return "Copy selected files"
                Case 412
                    Return "View event log"
                Case 413
                    Return "Perform clean-ups"
                Case 414
                    Return "Show information from a network computer"
                Case 415
                    Return "Create new update directory"
                Case 416
                    Return "Download components for Windows XP and earlier"
                Case 417
                    Return "Update Sysinternals-Suite"
                Case 418
                    Return "Open System Restore"
                Case 419
                    Return "Update folder"
                Case 420
                    Return "Application folder"
                Case 421
                    Return "Backup folder"
                Case 422
                    Return "Update file"
                Case 423
                    Return "Information file"
                Case 424
                    Return "Exclude file"
                ' Text 425 and text 842 return the same heading as two independent entries.
                Case 425
                    Return "Windows Update Agent return values"
                Case 426
                    Return "Windows Update Agent is not up to date. Would you like to update it now?"
                Case 427
                    Return "This function is not meant to work in connection with a WSUS-Server."
                Case 428
                    Return "The system has not been analyzed yet."
                Case 429
                    ' This pair repeats 90 and 91 word for word under its own numbers. Changing
                    ' one pair does not change the other.
                    Return "The management file has already been found in "
                Case 430
                    Return ". The file will not be overwritten."
                Case 431
                    Return "Please select a file"
                ' Text 431 and this text differ only by the final period. The Select matches exact
                ' numbers, so picking the wrong one of the two shows the other punctuation.
                Case 432
                    Return "Please select a file."
                Case 433
                    Return "The directory has been recreated."
                Case 434
                    Return "Please select the products to adopt"
                Case 435
                    Return "This functionality is only available on Windows Vista or higher."
                Case 436
                    Return "The Windows image is too large to be copied onto a FAT32 media."
                Case 437
                    Return "Please insert a USB mass storage device."
                Case 438
                    Return "Number of files identified to be copy: "
                Case 439
                    Return "From USB mass storage device"
                Case 440
                    Return "From disk"
                Case 441
                    Return "No entries have been identified."
                Case 442
                    Return "Please select the files to copy."
                Case 443
                    Return "No file selected to copy."
                Case 444
                    Return "Volume to be transfer (MB): "
                Case 445
                    Return "Number of selected files: "
                Case 446
                    Return "Target: "
                ' The trailing space lets a value follow directly. Compare 992, which instead
                ' holds the literal placeholder "dd.mm.yyyy" inside the string.
                Case 447
                    Return "Use offline informationen from "
                Case 448
                    ' This index has a Case that returns an empty string. It therefore does not
                    ' fall through to "Not specified". The same applies to 565, 589 and 645.
                    Return ""
                Case 449
                    Return "No information available"
                Case 450
                    Return "Copy Product-DVD to disk drive"
                Case 451
                    Return "Please insert the Product-DVD"
                Case 452
                    Return "This version is not supported. The operation will be aborted."
                ' Text 1089 is another message about the same still-open image. It ends in an
                ' instruction rather than a question, and the two keep separate wording.
                Case 453
                    Return "The image is still open. Would you like to save the changes?"
                Case 454
                    ' A doubled quote inside a Visual Basic string literal stands for one quote
                    ' character. The user therefore sees each path wrapped in single quote marks.
                    ' The backslashes are ordinary characters, because Visual Basic string
                    ' literals have no backslash escapes.
                    Return "Please specify the correct path. e.g. ""C:\Program Files\Windows AIK"" for the WAIK and ""C:\Program Files (x86)\Windows Kits\8.0"" for the WADK."
                Case 455
                    Return "Please install the Windows AIK for Windows 7 or the Windows ADK."
                Case 456
                    Return "Please select an image."
                Case 457
                    Return "Please specify the folder with the updates to integrate."
                Case 458
                    Return "You must open the image first. The operation will be aborted."
                Case 459
                    Return "Please select the .wim file"
                Case 460
                    Return "WADK:"
                Case 461
                    Return "Where can I download the WADK?"
                Case 462
                    Return "WAIK:"
                Case 463
                    Return "Where can I download the WAIK?"
                Case 464
                    Return "You have to enter a comma separated KB-Article number."
                Case 465
                    Return "No KB-Number selected."
                ' Texts 466 and 467 end with a colon and a space, so a list of numbers or an
                ' identifier can follow. For example, 466 followed by "123, 456" reads "Searching
                ' for the following KB-Numbers in the WSUS-Database: 123, 456".
                Case 466
                    Return "Searching for the following KB-Numbers in the WSUS-Database: "
                Case 467
                    Return "The search for the following update-ID has started: "
                Case 468
                    Return "No files were specified for copying."
                Case 469
                    Return "No files were selected to copy."
                Case 470
                    Return "Please specify the drive of your USB mass storage device."
                ' This text has no trailing space, unlike 541 "The drive ". A drive letter placed
                ' between this text and 472, which starts with its own space, needs a separator
                ' added before the drive.
                Case 471
                    Return "The drive"
                Case 472
                    Return " is not a valid USB mass storage device. The operation will be aborted."
                Case 473
                    Return "Found files:"
                Case 474
                    Return "Show drive "
                Case 475
                    ' Indices 474, 475 and 476 frame a drive letter and a free-space number. For
                    ' example, "Show drive " followed by E, then " (", then 2048, then " MB free)"
                    ' reads "Show drive E (2048 MB free)". The opening bracket is here and the
                    ' closing one is in 476.
                    Return " ("
                Case 476
                    Return " MB free)"
                ' Texts 468 and 477 are identical, while 469 and 478 say the same thing in a
                ' different word order. All four are separate keys.
                Case 477
                    Return "No files were specified for copying."
                Case 478
                    Return "No files to copy were selected."
                Case 479
                    Return "Could not identify a drive. Please make sure that you inserted the Product-DVD. The operation will be aborted."
                ' Texts 480 to 483 ask for a missing value. Texts 1661 to 1664 report similar
                ' missing values in other words, and 1663 has no match here. The two groups do not
                ' share strings.
                Case 480
                    Return "Please specify a WSUS-Server."
                Case 481
                    Return "Please specify a WSUS-Status-Server."
                Case 482
                    Return "Please specify a computer group."
                Case 483
                    Return "Please specify a computer."
                ' The same idea returns at 839 with "Information about" in place of "Info about".
                ' The two headings are independent entries.
                Case 484
                    Return "Info about Get WSUS Content .NET"
                Case 485
                    ' This text is built from many literal pieces. A single carriage return and
                    ' line feed pair starts a new line, and a doubled pair leaves an empty line
                    ' between paragraphs. The bullet character is non-ASCII and depends on the
                    ' file encoding.
                    Return "Copyrights and credits:" & vbCrLf & vbCrLf & "Get WSUS Content .NET analyzes Windows machines for Microsoft updates and installs them. In addition it can also install " & vbCrLf & "updates from third-party vendors and sources." & vbCrLf & vbCrLf & "• WSUS SQL query: Sam Porter" & vbCrLf & "• Includes File Downloader. By courtesy of Lee Harmon, http://www.downloader.example" & vbCrLf & "• Icons by courtesy of http://www.vistaicons.com/" & vbCrLf & "• Uses DotNetZip Library http://dotnetzip.codeplex.com/" & vbCrLf & vbCrLf & "Special thanks go to Alex Morgan for all the valuable tips, assistance and for his Device Remover that was very handy on WMI " & vbCrLf & "queries. https://social.example/DeviceRemover/" & vbCrLf & vbCrLf & "TranslationNET6: Alex Morgan and Chris Tanner"
                Case 486
                    Return "The changes will be saved."
                Case 487
                    Return "Number of new entries: "
                ' Texts 488 to 500 all end with a colon and a space, so a value can be joined
                ' straight on. For example, 489 followed by 1234567 reads "KB-Number: 1234567".
                ' Texts 660 to 665 repeat several of these labels under other numbers.
                Case 488
                    Return "Computer: "
                Case 489
                    Return "KB-Number: "
                Case 490
                    Return "Title: "
                Case 491
                    Return "Product: "
                Case 492
                    Return "Class: "
                Case 493
                    Return "Degree of difficulty: "
                Case 494
                    Return "Description: "
                Case 495
                    Return "File: "
                Case 496
                    Return "Update ID: "
                Case 497
                    Return "Installed: "
                Case 498
                    Return "Published: "
                Case 499
                    Return "Language: "
                Case 500
                    Return "Maximum size in MB: "
                Case 501
                    Return "More Information"
                Case 502
                    Return "Download address: "
                Case 503
                    Return "This entry does not exist."
                Case 504
                    Return "Number of replaced updates: "
                Case 505
                    Return "Update visible: "
                Case 506
                    Return "Refresh information for: "
                Case 507
                    Return "Searching for all updates."
                Case 508
                    Return "Please select a .txt file."
                Case 509
                    Return "The following files have been used: "
                ' Texts 515 to 518 each name one missing input. Text 1592 covers parameters again
                ' in other words, and the Select keeps all of them apart.
                Case 510
                    Return "Either you selected a wrong file or tried to use a file created with an earlier version."
                Case 511
                    Return "Error"
                Case 512
                    Return "Service Packs"
                Case 513
                    Return "Feature Packs"
                Case 514
                    Return "There are no entries to record."
                Case 515
                    Return "You did not specify any parameters."
                Case 516
                    Return "You did not specify a file."
                Case 517
                    Return "You did not specify the Operating System."
                Case 518
                    Return "You did not specify the type."
                Case 519
                    Return "Miscellaneous"
                Case 520
                    Return "Please select an entry"
                Case 521
                    Return "There are no parameters for this format."
                Case 522
                    Return "You must specify a target directory."
                Case 523
                    Return "No target directory given."
                Case 524
                    Return "Status:"
                Case 525
                    Return "Loading settings, please wait..."
                Case 526
                    ' vbCr inserts a lone carriage return with no line feed. This differs from the
                    ' vbCrLf used in most other multi-line texts. The two
                    ' characters together are meant to separate the two sentences.
                    Return "You must be a member of the administrators group in order to use the application." & vbCr & vbCr & "Get WSUS Content .NET will be closed now."
                Case 527
                    Return "Search for updates (Express Mode)"
                Case 528
                    Return "Search for updates (Expert Mode)"
                Case 529
                    Return "Extract updates"
                Case 530
                    ' The leading space is part of the text. It separates this suffix from the
                    ' title it is appended to.
                    Return " Portable version"
                Case 531
                    Return "It has been found that the Windows Update Agent is not up to date. Would you like to update it now?"
                Case 532
                    Return "Installing Windows Update Agent, please wait..."
                Case 533
                    Return "Please select an entry"
                Case 534
                    Return "The directory "
                Case 535
                    ' Indices 534 and 535 frame a directory name. The trailing space in 534 and
                    ' the leading space in 535 separate the name from the words on each side. The
                    ' same pair is repeated at 553 and 554.
                    Return " could not be found. The operation will be aborted."
                Case 536
                    ' The leading space is part of the text. It separates this suffix from
                    ' whatever precedes it. Index 537 holds the same words without the space.
                    Return " Additional updates"
                Case 537
                    Return "Additional updates"
                Case 538
                    Return "Gathering additional Office updates"
                Case 539
                    Return "Additional Office updates"
                ' Text 470 carries this request too, with a different spelling. The sentence at
                ' 472 and the one here at 542 are identical but live under separate numbers.
                Case 540
                    Return "Please specifiy the drive of your USB mass storage device."
                ' With its trailing space this text pairs cleanly with 542, which starts with a
                ' space. For example, 541, then E:, then 542 reads "The drive E: is not a valid
                ' USB mass storage device. The operation will be aborted."
                Case 541
                    Return "The drive "
                Case 542
                    Return " is not a valid USB mass storage device. The operation will be aborted."
                Case 543
                    Return "Operation in progress, please wait..."
                ' "Analyzing " is returned by 544, 570 and 790. Each ends with a space so a name
                ' can follow, and each can be edited separately.
                Case 544
                    Return "Analyzing "
                Case 545
                    Return "Download"
                Case 546
                    Return "Downloading, please wait..."
                Case 547
                    Return "Definition updates"
                Case 548
                    Return "Adding "
                Case 549
                    ' This fragment opens a bracket and does not close it. The closing text has to
                    ' come from another entry or from the value placed after it.
                    Return " on hold ("
                Case 550
                    ' This fragment begins with a space before the comma. The same text is
                    ' repeated at 610.
                    Return " , please wait..."
                ' The trailing space lets a target follow. For example, this text followed by
                ' "E:\" reads "Copying files to E:\".
                Case 551
                    Return "Copying files to "
                Case 552
                    Return "Copy"
                Case 553
                    Return "The directory "
                Case 554
                    ' This repeats 535 under a separate index. The two numbers are independent
                    ' keys.
                    Return " could not be found. The operation will be aborted."
                Case 555
                    Return "Checking and recording new updates, please wait..."
                Case 556
                    Return "Creating installation scripts and copying files, please wait..."
                Case 557
                    ' This fragment starts with a space so that it can follow a directory or file
                    ' name placed before it.
                    Return " could not be found."
                Case 558
                    Return "Creating installation scripts for missing updates, please wait..."
                Case 559
                    Return "Install missing updates"
                Case 560
                    Return "Installs the selected updates"
                Case 561
                    Return "Missing updates"
                Case 562
                    Return "Copying missing updates, please wait..."
                Case 563
                    Return "Creating list, please wait..."
                ' Texts 564, 733 and 734 all end with a space so that a name can be added. They
                ' use different verb forms and prepositions, and each keeps its own wording.
                Case 564
                    Return "Create list of all authorized updates on "
                Case 565
                    Return ""
                Case 566
                    Return "Reading update information"
                Case 567
                    Return "Reading update information, please wait..."
                Case 568
                    Return "Scanning"
                Case 569
                    Return "Operation in progress, please wait..."
                Case 570
                    Return "Analyzing "
                Case 571
                    Return "Reading"
                Case 572
                    Return "Reading data, please wait..."
                Case 573
                    Return "The following updates are not installed on the computer: "
                Case 574
                    Return "Searching on WSUS-Server "
                Case 575
                    Return "Physical file: "
                Case 576
                    Return "File according to database: "
                Case 577
                    Return "Listing files, please wait..."
                Case 578
                    Return "Identifying files"
                Case 579
                    Return "Selected product: "
                Case 580
                    Return "Querying database, please wait..."
                Case 581
                    Return "Database query"
                Case 582
                    Return "Copy in progress, please wait..."
                Case 583
                    Return "Files for installation"
                ' The file name between the single quotes is wording only. This function does not
                ' look for the file, so the sentence stays the same whether or not the file
                ' exists.
                Case 584
                    Return "The file 'Autologon.exe' could not be found. There will be no automatic restart for the installation."
                Case 585
                    Return "Installs the selected updates"
                Case 586
                    Return "Files have been copied."
                Case 587
                    Return "There is not enough storage space available."
                Case 588
                    Return "There are no entries to delete."
                Case 589
                    Return ""
                Case 590
                    ' The leading space separates a count placed before this text from the words.
                    ' For example, 5 followed by this text reads "5 files(s) have been deleted.".
                    Return " files(s) have been deleted."
                Case 591
                    Return "Determining files to copy, please wait..."
                ' "Copying " here and at 680 are identical separate entries, each ending with a
                ' space for the name that follows.
                Case 592
                    Return "Copying "
                Case 593
                    Return "Reading data, please wait..."
                Case 594
                    Return "Reading data"
                Case 595
                    Return "Operation in progress"
                Case 596
                    Return "Mounting image, please wait..."
                Case 597
                    Return "Integrating files, please wait..."
                ' The leading space lets this fragment follow a name directly. For example,
                ' "KB1.msu" followed by this text reads "KB1.msu has been integrated." Text 683
                ' uses the same pattern with " has been created.".
                Case 598
                    Return " has been integrated."
                Case 599
                    Return "Integrating more files, please wait..."
                Case 600
                    Return "The image has been saved."
                Case 601
                    Return "Identifying packets"
                Case 602
                    Return "Identifying packets, please wait..."
                Case 603
                    Return "Operation in progress"
                Case 604
                    Return "Discarding changes, please wait..."
                Case 605
                    Return "The changes have been discarded."
                Case 606
                    Return "Creating ISO image, please wait..."
                ' The trailing space lets a name follow. No closing text for this sentence sits in
                ' the next Case, so whatever completes it has to start at the right word.
                Case 607
                    Return "The image "
                Case 608
                    Return "No drivers have been found."
                ' With 610 after a name this reads, for example, "Downloading a.cab , please
                ' wait...". The space before the comma comes from the literal in 610, and no
                ' trimming happens in this function.
                Case 609
                    Return "Downloading "
                Case 610
                    Return " , please wait..."
                Case 611
                    Return "Download "
                Case 612
                    ' Indices 611 and 612 form a counter around two numbers. For example,
                    ' "Download " followed by 3, then " of ", then 10 reads "Download 3 of 10".
                    ' The spaces at the end of 611 and on both sides of 612 supply all the
                    ' separation, so the numbers need no padding.
                    Return " of "
                Case 613
                    ' This text opens a bracket that is not closed here. Whatever follows it has
                    ' to supply the closing bracket.
                    Return "Download information ("
                Case 614
                    Return "Processing"
                Case 615
                    Return "Processing files, please wait..."
                Case 616
                    Return "Restarting services, please wait..."
                ' The trailing space lets a computer name follow. For example, this text followed
                ' by PC1 reads "Starting services on PC1".
                Case 617
                    Return "Starting services on "
                Case 618
                    Return "Export"
                Case 619
                    Return "Exporting data, please wait..."
                Case 620
                    ' Each of these labels ends with a semicolon. The colon is label punctuation,
                    ' and the semicolon acts as a field separator. A value placed right after this
                    ' text lands in the next field. For example, appending a computer name gives
                    ' two fields: the label and the name.
                    Return "Computer:;"
                Case 621
                    Return "Created by:;"
                Case 622
                    Return "Date:;"
                Case 623
                    Return "Number of entries:;"
                Case 624
                    ' This header holds ten semicolon-separated column names. Any row written
                    ' under it needs ten fields in the same order for the columns to line up.
                    ' Adding, removing or reordering a name here changes that layout. The order
                    ' follows indices 388 to 397, although some words differ, such as "Existing"
                    ' against "Present".
                    Return "KB-Number;Title;Installed;File;Existing;Download-URL;Published;Computer;Operating System;Operating System version"
                Case 625
                    Return "Please specify an image."
                Case 626
                    Return "Collecting information, please wait..."
                Case 627
                    Return "Information"
                ' Texts 629 and 634 are near-identical progress messages under two numbers. Each
                ' must be edited on its own to keep them alike.
                Case 628
                    Return "Protocol entires"
                Case 629
                    Return "Reading protocol entires, please wait..."
                ' Texts 630 to 632 repeat the words of 620 to 622 but end with a colon and a space
                ' instead of a colon and a semicolon. A value appended here stays on the same line
                ' in the same field, rather than starting a new semicolon-separated field.
                Case 630
                    Return "Computer: "
                Case 631
                    Return "Created by: "
                Case 632
                    Return "Date: "
                Case 633
                    Return "Counting entries, please wait..."
                Case 634
                    Return "Reading protocol entries, please wait..."
                Case 635
                    Return "Identifying computer, please wait..."
                Case 636
                    Return "Identifying computer"
                Case 637
                    Return "Identifying updates, please wait..."
                ' The trailing space lets a name follow. For example, this text followed by PC1
                ' reads "Updates for PC1".
                Case 638
                    Return "Updates for "
                Case 639
                    Return "Copying updates, please wait..."
                Case 640
                    Return "Updates from clipboard"
                Case 641
                    Return "Downloaded file: "
                Case 642
                    Return "The clipboard data did not contain any available files."
                ' Text 643 ends with a space and text 644 ends at the colon. A count appended to
                ' 644 needs its own leading space to avoid "copied:5".
                Case 643
                    Return "An update has been copied "
                Case 644
                    Return "Number of updates copied:"
                Case 645
                    Return ""
                Case 646
                    Return "Create list"
                Case 647
                    Return "Listing files, please wait..."
                Case 648
                    Return "Stopping services, please wait..."
                Case 649
                    Return "Establish connection"
                ' The trailing space lets a group name follow. For example, this text followed by
                ' Servers reads "Group: Servers".
                Case 650
                    Return "Group: "
                ' This returns the same words as 648 under a different number, so both numbers
                ' must be changed together if they should stay alike.
                Case 651
                    Return "Stopping services, please wait..."
                Case 652
                    Return "Remove connection"
                Case 653
                    Return "Identifying data, please wait..."
                Case 654
                    Return "Identifying data"
                Case 655
                    ' This header holds four semicolon-separated column names, in the same order
                    ' as the labels at indices 1032 to 1035. Rows written under it need four
                    ' fields in that order.
                    Return "KB-Number;Title;Description;Filename"
                Case 656
                    Return "Loading components, please wait..."
                Case 657
                    Return "Missing components"
                Case 658
                    Return "Identifying drivers, please wait..."
                ' The trailing space lets a computer name follow. For example, this text followed
                ' by PC1 reads "Drivers identified for PC1".
                Case 659
                    Return "Drivers identified for "
                Case 660
                    Return "Title: "
                Case 661
                    Return "Description: "
                Case 662
                    Return "File: "
                Case 663
                    Return "ID: "
                Case 664
                    Return "Product: "
                Case 665
                    Return "Directory: "
                Case 666
                    Return "Unpacking, please wait..."
                Case 667
                    Return "Unpacking"
                Case 668
                    Return "Please select the update directory."
                Case 669
                    Return "Accepting files, please wait..."
                Case 670
                    Return "Accepting data"
                Case 671
                    Return "Copying files, please wait..."
                Case 672
                    Return "Create directory"
                Case 673
                    Return "Downloading archive, please wait..."
                Case 674
                    Return "Updating Sysinternals-Suite"
                Case 675
                    Return "Updating files, please wait..."
                Case 676
                    Return "Cleaning up update file, please wait..."
                Case 677
                    Return "Cleanup"
                Case 678
                    Return "Copying updates, please wait..."
                Case 679
                    Return "Copy updates"
                Case 680
                    Return "Copying "
                Case 681
                    Return "Creating DVD, please wait..."
                Case 682
                    Return "The operation has been finished."
                Case 683
                    Return " has been created."
                Case 684
                    Return "Reading entries, please wait..."
                Case 685
                    Return "Entries"
                Case 686
                    Return "Gathering files, please wait..."
                Case 687
                    Return "Files"
                Case 688
                    Return "The target directory "
                Case 689
                    ' This is the second half of a pair whose first half is 688. The leading space
                    ' keeps the directory name placed between them apart from the word "is".
                    Return " is too small. Please select another mass storage device."
                Case 690
                    ' Indices 690 and 691 frame a size number. For example, 690 followed by 120
                    ' and then " MBytes." reads "... exceeded by 120 MBytes.". The trailing space
                    ' in 690 and the leading space in 691 separate the number from the words.
                    Return "The size of the USB mass storage device will be exceeded by "
                Case 691
                    Return " MBytes."
                Case 692
                    Return "Selected drive: "
                Case 693
                    ' This fragment starts with a colon, so it completes a bare drive letter
                    ' placed before it. For example, 692 then E then this text then 2 gives
                    ' "Selected drive: E:, disk number: 2". Text 694 can follow with the partition
                    ' size.
                    Return ":, disk number: "
                ' This continues the example for 693. Adding this text and then 500 gives
                ' "Selected drive: E:, disk number: 2, size primary partition: 500". Its leading
                ' comma and trailing space frame the size number.
                Case 694
                    Return ", size primary partition: "
                ' The trailing space lets a drive letter follow. Text 696 then starts with its own
                ' space, so 695, E, 696, 2 reads "You have select drive E This equals disk number
                ' 2".
                Case 695
                    Return "You have select drive "
                Case 696
                    ' The leading space separates this text from the drive letter that follows
                    ' text 695. The sentence is then completed by the disk number placed after it.
                    Return " This equals disk number "
                ' Texts 697 and 698 are a notice and a confirming question. They are kept as two
                ' entries, so each can be shown or changed on its own.
                Case 697
                    Return "The data on this drive will be deleted."
                Case 698
                    Return "Are you sure you want to delete the data?"
                Case 699
                    Return "Starting USB mass storage device partitioning."
                Case 700
                    Return "Partitioning finished."
                ' The trailing space lets a target follow. For example, this text followed by E:\
                ' reads "Copying Product DVD to E:\". Text 703 gives a complete sentence for the
                ' same step without a target.
                Case 701
                    Return "Copying Product DVD to "
                Case 702
                    Return "Copy"
                Case 703
                    Return "Copying Product DVD to USB mass storage device."
                Case 704
                    Return "64-Bit version found, setting up UEFI support."
                ' Texts 705 and 706 already contain the "Product: " prefix that 491 offers on its
                ' own. Joining 491 with one of these would repeat the label.
                Case 705
                    Return "Product: Windows Vista"
                Case 706
                    Return "Product: Windows 7"
                Case 707
                    Return "UEFI support set up."
                Case 708
                    Return "Setting up UEFI support"
                Case 709
                    Return "UEFI"
                Case 710
                    Return "The operation has been completed. The USB mass storage device can now be used."
                Case 711
                    Return "The USB mass storage device has been created."
                Case 712
                    Return "Please select the files for downloading."
                Case 713
                    Return "No file selected for downloading."
                Case 714
                    Return "Number of selected files: "
                Case 715
                    Return "Files not yet available in the target folder: "
                Case 716
                    Return "Target: "
                Case 717
                    Return "Adding entries, please wait..."
                Case 718
                    Return "Add downloads to waiting queue"
                ' Texts 719, 720, 844, 845 and 971 start with a period that belongs to the text.
                ' They read as file-type labels such as ".reg files" and keep that period when
                ' displayed.
                Case 719
                    Return ".reg files"
                Case 720
                    Return ".bat files"
                Case 721
                    Return "Brief instruction"
                Case 722
                    Return "Be a fan on Facebook"
                ' Texts 723 to 727 repeat 419, 420, 421, 422 and 424 with "directory" in place of
                ' "folder". Text 423 "Information file" has no counterpart in this run. The two
                ' runs are independent.
                Case 723
                    Return "Update directory"
                Case 724
                    Return "Program directory"
                Case 725
                    Return "Backup directory"
                Case 726
                    Return "Update file"
                Case 727
                    Return "Exclude file"
                Case 728
                    Return "Information"
                Case 729
                    Return "Windows Update Agent codes"
                Case 730
                    Return "Command prompt for tools"
                Case 731
                    Return "WSUS-Console"
                Case 732
                    Return "Please select an entry"
                Case 733
                    Return "Creating list of all authorized updates on WSUS-Server "
                Case 734
                    Return "Creating list of all authorized updates from "
                Case 735
                    ' This header holds four semicolon-separated column names, in the same order
                    ' as the labels at indices 996 to 999. Rows written under it need four fields
                    ' in that order. "UpdateId" has no space, unlike the label "Update
                    ' identifier".
                    Return "Title;Classification;Description;UpdateId"
                Case 736
                    Return "Get WSUS Content .NET uninstallation"
                Case 737
                    Return "Welcome to Get WSUS Content .NET"
                ' Texts 739 to 741 each end with a space after the item name, so a path can
                ' follow. For example, 739 followed by C:\App reads "Program directory C:\App".
                Case 738
                    Return "This application will remove the following components of" & vbCrLf & "Get WSUS Content .NET from your computer:"
                Case 739
                    Return "Program directory "
                Case 740
                    Return "Registry entries "
                Case 741
                    Return "Update directory "
                Case 742
                    Return "Delete updates as well"
                Case 743
                    Return "No installation of Get WSUS Content .NET found. The operation will be aborted."
                Case 744
                    Return "Removing Get WSUS Content .NET"
                Case 745
                    Return "Deinstallation"
                Case 746
                    ' The doubled line-break pair leaves an empty line between the notice and the
                    ' question.
                    Return "The computer must be restarted in order to complete the deinstallation process." & vbCrLf & vbCrLf & "Would you like to restart the computer now? You can restart the computer later if you want."
                ' The trailing space after the colon lets a file name follow. For example, this
                ' text followed by a.cab reads "Download finished. File: a.cab".
                Case 747
                    Return "Download finished. File: "
                Case 748
                    ' Text 98 returns these same words under a different number.
                    Return "Miscellaneous applications" 'Miscellaneous applications
                Case 749
                    Return "Install updates now"
                ' Texts 750 to 756 are update class names. Three of them repeat earlier entries
                ' word for word: 752 repeats 512, 754 repeats 513 and 755 repeats 547. Each still
                ' stands under its own number.
                Case 750
                    Return "Security updates"
                Case 751
                    Return "Critical updates"
                Case 752
                    Return "Service Packs"
                Case 753
                    Return "Updates"
                Case 754
                    Return "Feature Packs"
                Case 755
                    Return "Definition updates"
                Case 756
                    Return "Update Rollups"
                ' Texts 757 and 758, 759 and 760, and later 771 and 772 each hold a state and its
                ' opposite as two consecutive numbers. In each pair the first number plus one
                ' gives the other wording.
                Case 757
                    Return "Mandatory update"
                Case 758
                    Return "Non-Mandatory update"
                Case 759
                    Return "Hidden"
                Case 760
                    Return "Visible"
                ' Numbering skips from 760 to 771 here. Indices 761 through 770 have no Case, so
                ' they reach the final "Not specified" return.
                Case 771
                    Return "Per-user update"
                Case 772
                    Return "Non per-user update"
                Case 773
                    Return "Driver"
                Case 774
                    Return "Please click here to remove the connection to the WSUS-Server"
                Case 775
                    Return "Content"
                Case 776
                    Return "Integrating drivers, please wait..."
                Case 777
                    Return "Integrate drivers"
                Case 778
                    Return "Please specify the folder holding the drivers to integrate."
                Case 779
                    Return "Saving changes, please wait..."
                Case 780
                    Return "Compress and save update directory"
                Case 781
                    Return "Compressing and saving, please wait..."
                Case 782
                    Return "The backup file "
                Case 783
                    ' Indices 782 and 783 frame a backup file name. The spaces at the end of 782
                    ' and the start of 783 separate the name from the words.
                    Return " has been created."
                Case 784
                    Return "The computer will be restarted now to finish the installation process."
                Case 785
                    Return "Microsoft FixIt"
                Case 786
                    Return "Network"
                Case 787
                    Return "Network share for the network installation with Get WSUS Content .NET"
                Case 788
                    Return "Network share could not be created."
                Case 789
                    Return "Network share successfully created."
                ' Texts 790, 791 and 792 each end with a space so a computer name can follow. For
                ' example, 792 followed by PC1 reads "Gathering updates on PC1".
                Case 790
                    Return "Analyzing "
                Case 791
                    Return "Starting process on "
                Case 792
                    Return "Gathering updates on "
                Case 793
                    Return "Network installation"
                Case 794
                    Return "Automated installation in the network"
                Case 795
                    Return "The following statements will start an installation in the network."
                ' "Password:" is returned by 796, 807 and 1352, each as a separate Case.
                Case 796
                    Return "Password:"
                Case 797
                    Return "Temporary network share:"
                Case 798
                    Return "Target computer:"
                ' Unlike 797 and 798, which end at the colon, this label keeps a trailing space,
                ' so a value appended to it needs no separator.
                Case 799
                    Return "User network share: "
                Case 800
                    Return "Please specify a target computer."
                Case 801
                    Return "Please specify a user."
                Case 802
                    Return "Please specify the users password."
                Case 803
                    Return "Please specify the character of the network drive."
                Case 804
                    Return "Guest"
                Case 805
                    Return "The update installation will be on the network computers"
                Case 806
                    Return "User target computer:"
                Case 807
                    Return "Password:"
                Case 808
                    ' The doubled line-break pair leaves an empty line before the closing
                    ' question.
                    Return "While Get WSUS Content .NET is installing, it will automatically log onto the given user after restarting the system. The password will be saved in plaintext." & vbCrLf & vbCrLf & "Are you sure that you want to proceed?"
                Case 809
                    Return "The directory "
                Case 810
                    ' Indices 809 and 810 frame a directory name. The leading space here follows
                    ' that name, and the question then asks whether to create the directory.
                    Return " could not be found. Would you like to create it now?"
                ' The text ends with a colon and a space so that a share path can follow. For
                ' example, this text followed by \\SRV\Share ends with ": \\SRV\Share".
                Case 811
                    Return "Please make sure that you can access the following network share and its files: "
                Case 812
                    Return "The following information has been collected for the target computer."
                Case 813
                    Return "Acronym:"
                Case 814
                    Return "Calculating hash vlaues, please wait..."
                Case 815
                    Return "Start network installation"
                ' The trailing space after the colon lets a file name follow. For example, this
                ' text followed by a.cab ends with "corrupted: a.cab".
                Case 816
                    Return "The following file seems to be corrupted: "
                Case 817
                    Return "Checking files for validity, please wait..."
                Case 818
                    Return "Checking validity"
                Case 819
                    Return "Local"
                ' Texts 820 and 821 end with a colon and a space. The same labels at 1277 and 1278
                ' end at the colon, and 1608 drops the colon. Each form has its own joining rule
                ' for the value after it.
                Case 820
                    Return "Download: "
                Case 821
                    Return "Local file: "
                Case 822
                    Return "Please select the file you wish to validate"
                Case 823
                    Return "Selected file: "
                Case 824
                    Return "Identify SHA1 values for selected files"
                ' Texts 825 and 826 each end with a space for a count. For example, 825 followed
                ' by 12 and 826 followed by 15 read "...before integration: 12" and "...after
                ' integration: 15".
                Case 825
                    Return "Number of drivers included in the image before integration: "
                Case 826
                    Return "Number of drivers included in the image after integration: "
                Case 827
                    Return "Language UI"
                Case 828
                    Return "Select language"
                Case 829
                    Return "Unpacket"
                Case 830
                    Return "Please specify the previous update directory. The data will be transfered into the actual update directory."
                Case 831
                    Return "I want to use NTFS (no UEFI-Support possible)"
                ' Like 526, this uses two bare carriage returns between the warning and the
                ' question. Text 1356 does the same but joins its parts with + rather than &.
                Case 832
                    Return "You want to use the NTFS file system. It is not possible to start UEFI-based systems with it." & vbCr & vbCr & "Are you sure that you want to proceed?"
                ' Text 1339 gives the same idea as a label with a space and a colon, "Product
                ' key:". This entry has neither, and the two are independent.
                Case 833
                    Return "Productkey"
                Case 834
                    ' vbCr followed by ControlChars.NewLine gives a carriage return, then a
                    ' carriage return and line feed pair. That is three control characters at each
                    ' of the two breaks. These strings are joined with +, which concatenates
                    ' because every operand is a String.
                    Return "Get WSUS Content .NET is equipped with a database that is already holding recorded updates for different German systems." + vbCr + ControlChars.NewLine + "You can adopt these entries for your language or re-enter them manually. " + vbCr + ControlChars.NewLine + "Would you like to adopt the entries for your language now?"
                Case 835
                    Return "Adopted entries for: "
                Case 836
                    Return "Adopting update database"
                ' This single string holds what 1681 and 1682 hold as two separate sentences, with
                ' slightly different words. Editing one version does not update the other.
                Case 837
                    Return "Analyzes Windows computer for Microsoft Updates and installs them. In addition it can also install updates from third-party vendors and sources."
                Case 838
                    Return "Up-to-date information, suggestions and wishes can be found on Facebook"
                Case 839
                    Return "Information about Get WSUS Content .NET"
                Case 840
                    Return "Remove Get WSUS Content .NET"
                Case 841
                    Return "Removes Get WSUS Content .NET from this computer"
                Case 842
                    Return "Windows Update Agent return values"
                Case 843
                    Return "Explanation for the Windows Update Agent return values"
                Case 844
                    Return ".vbs files"
                Case 845
                    Return ".ps1 files"
                Case 846
                    Return "Spaces are not allowed in the path or the file name. Please select another storage location."
                ' Texts 847 and 849 end with a space for a value that follows. Text 851 begins
                ' with no leading space, unlike 683 " has been created.", so a name placed before
                ' 851 needs its own space.
                Case 847
                    Return "Installation on "
                Case 848
                    Return "Installation from hard disk drive"
                Case 849
                    Return "Installation from USB mass storage device "
                Case 850
                    Return "Installation from network"
                Case 851
                    Return "has been created."
                ' The trailing space lets a media name follow. For example, this text followed by
                ' DVD reads "Media: DVD".
                Case 852
                    Return "Media: "
                Case 853
                    Return "Please enter the computer name."
                Case 854
                    Return "Please enter administrator's password."
                Case 855
                    Return "The application has detected that your Windows update Agent is not up to date. Please download additional components and try again."
                Case 856
                    Return "Windows Update Agent"
                Case 857
                    ' Texts 857 to 892 hold short titles, several of them repeated inside this
                    ' run: "Local" at 858 and 867, and "Network" at 859 and 868. "Local" also
                    ' appears earlier at 819 and "Network" at 786. All are independent keys.
                    Return "Download updates"
                Case 858
                    Return "Local"
                Case 859
                    Return "Network"
                Case 860
                    Return "Third party"
                Case 861
                    Return "Update archive"
                Case 862
                    Return "Manage"
                Case 863
                    Return "Purge"
                Case 864
                    Return "Create update package"
                Case 865
                    Return "All updates"
                Case 866
                    Return "Missing updates"
                Case 867
                    Return "Local"
                Case 868
                    Return "Network"
                Case 869
                    Return "Integrate updates"
                Case 870
                    Return "Windows"
                Case 871
                    Return "Office"
                Case 872
                    Return "Information System"
                Case 873
                    Return "Updateinformation"
                Case 874
                    Return "Report"
                Case 875
                    Return "Windows Server Update Services"
                Case 876
                    Return "Extract updates"
                Case 877
                    Return "KB-Numbers"
                Case 878
                    Return "Update ID"
                Case 879
                    Return "All downloaded files"
                Case 880
                    Return "Computer"
                Case 881
                    Return "Clipboard"
                Case 882
                    Return "Execute as different user"
                Case 883
                    Return "Settings"
                Case 884
                    Return "General"
                Case 885
                    Return "Windows Update Agent"
                Case 886
                    Return "Windows Server Update Services"
                Case 887
                    Return "Langugages"
                Case 888
                    Return "Systeminformation"
                Case 889
                    Return "Mass storage device"
                Case 890
                    Return "Expert"
                Case 891
                    Return "Files found"
                Case 892
                    Return "Files to download"
                Case 893
                    Return "xxx"
                Case 894
                    Return "xxx"
                Case 895
                    Return "xxxx"
                Case 896
                    Return "xxx"
                Case 897
                    Return "Please select the folder that contains the Product DVD."
                Case 898
                    Return "Please specify a folder which contains the Product DVD."
                ' Texts 899 and 900 carry a heading and an explanation. Texts 1234 and 1235 say
                ' the same with "Edit" in place of "Modify" and other small changes, under their
                ' own numbers.
                Case 899
                    Return "Modify Windows Image"
                Case 900
                    Return "Select the Windows Image to modify and choose one of the mentioned tasks."
                Case 901
                    Return "Please specify a search term."
                Case 902
                    Return "Please select the folder which belongs to the search term."
                Case 903
                    Return "Search term"
                Case 904
                    Return "No media has been selected."
                Case 905
                    Return "Refresh"
                Case 906
                    Return "Windows Update Settings"
                ' Texts 907 to 910 are four consecutive choices. Starting from 907 and adding 0 to
                ' 3 gives them in the order listed, and inserting a new Case inside the run would
                ' shift that arithmetic.
                Case 907
                    Return "Notify for download and auto install"
                Case 908
                    Return "Auto download and notify for install"
                Case 909
                    Return "Auto download and schedule the install"
                Case 910
                    Return "Allow local admin to choose setting"
                Case 911
                    ' Indices 911 to 918 are schedule choices. "Every day" comes first, then the
                    ' single days from Sunday to Saturday. This is the same Sunday-first order as
                    ' the .NET DayOfWeek values, where Sunday is 0. So 912 plus 3 gives 915, which
                    ' is Wednesday.
                    Return "Every day"
                Case 912
                    Return "Every Sunday"
                Case 913
                    Return "Every Monday"
                Case 914
                    Return "Every Tuesday"
                Case 915
                    Return "Every Wednesday"
                Case 916
                    Return "Every Thursday"
                Case 917
                    Return "Every Friday"
                Case 918
                    Return "Every Saturday"
                Case 919
                    ' Indices 919 to 942 are whole hours in 24-hour form, and index 919 plus h
                    ' gives hour h. For example, 919 plus 14 is 933, which returns "14:00". The
                    ' last hour, 23, is at 942. Keep the run unbroken, or that arithmetic no
                    ' longer holds.
                    Return "00:00"
                Case 920
                    Return "01:00"
                Case 921
                    Return "02:00"
                Case 922
                    Return "03:00"
                Case 923
                    Return "04:00"
                Case 924
                    Return "05:00"
                Case 925
                    Return "06:00"
                Case 926
                    Return "07:00"
                Case 927
                    Return "08:00"
                Case 928
                    Return "09:00"
                Case 929
                    Return "10:00"
                Case 930
                    Return "11:00"
                Case 931
                    Return "12:00"
                Case 932
                    Return "13:00"
                Case 933
                    Return "14:00"
                Case 934
                    Return "15:00"
                Case 935
                    Return "16:00"
                Case 936
                    Return "17:00"
                Case 937
                    Return "18:00"
                Case 938
                    Return "19:00"
                Case 939
                    Return "20:00"
                Case 940
                    Return "21:00"
                Case 941
                    Return "22:00"
                Case 942
                    Return "23:00"
                Case 943
                    Return "Install while automatic servicing"
                Case 944
                    Return "The settings have been made."
                Case 945
                    Return "Please specify a computername."
                Case 946
                    Return "The selected entries have been excluded and will not be used anymore."
                Case 947
                    Return "Please specify the volume description of the selected image, e. g. GRMCULXFREO_DE_DVD"
                Case 948
                    Return "The product DVD has been already copied to the hard disk"
                Case 949
                    Return "I would like to open the image"
                Case 950
                    Return "I would like to display the already integrated packages"
                Case 951
                    Return "I would like to integrate updates"
                Case 952
                    Return "I would like to integrate drivers"
                Case 953
                    Return "I would like to integrate more files"
                Case 954
                    Return "I would like to save the changes and close the image"
                Case 955
                    Return "I would like to reject the changes and close the image"
                Case 956
                    ' The apostrophe is a typographic character, not the ASCII one. Saving the
                    ' file in an encoding that lacks it would change the returned text.
                    Return "I’ve got a problem and would like to reject all changes"
                Case 957
                    Return "I would like to create a bootable mass storage device"
                Case 958
                    Return "I would like to create a DVD"
                Case 959
                    Return "Please select WAIK or WADK"
                Case 960
                    Return "Please enter a search term"
                Case 961
                    Return "I would like to use a search term"
                Case 962
                    Return "I would like to convert an .esd file to an .wim file"
                Case 963
                    Return "Please select an .esd image."
                Case 964
                    Return "No Install.esd has been found."
                Case 965
                    Return "Specifications for the mass storage device"
                Case 966
                    Return "Addtional data"
                Case 967
                    Return "Do not show the welcome screen anymore"
                Case 968
                    Return "Gathering additional data"
                Case 969
                    Return "Listing"
                Case 970
                    Return "A installation packet will be created out of your update archive, which only includes the selected products"
                Case 971
                    Return ".seq files"
                ' Texts 972 and 1695 number the sequence steps with a plain ASCII hyphen. Texts
                ' 974 and 978 use the en dash, so the same step wording is spelt two ways.
                Case 972
                    Return "Installation sequence - step 1"
                Case 973
                    Return "Sequence"
                Case 974
                    ' The dash here is a non-ASCII en dash, like the one in 978. The source file
                    ' has to keep an encoding that holds it, or the character changes in the
                    ' returned text.
                    Return "Create user-defined installation sequence – step 1 of 2"
                Case 975
                    Return "Select udpates or files which should be installed or executed in a specific order."
                Case 976
                    Return "Details"
                Case 977
                    Return "Select the system for which you want to install updates or exucute files in a specific order"
                Case 978
                    ' This pairs with 974, and the "of 2" total is written into both strings.
                    ' Changing the number of steps means editing both.
                    Return "Create user-defined installation sequence – step 2 of 2"
                Case 979
                    Return "Transfer the desired updates from the left and therefore determine the order on the right side"
                Case 980
                    Return "Files referred to selection"
                Case 981
                    Return "Order"
                Case 982
                    Return "Please specify a file name for the sequence."
                Case 983
                    Return "Please specify a description for the sequence."
                ' Texts 984 and 985 are two category labels side by side. Text 1090 asks for such
                ' a category, but this function does not connect them.
                Case 984
                    Return "Office 2007"
                Case 985
                    Return "Office 2010 and later"
                Case 986
                    Return "Selecting missing updates"
                ' Texts 987 and 989 return identical sentences. The same holds for 994, 995 and
                ' 1218. Each is a separate Case.
                Case 987
                    Return "Only updates are offered for installation which are not installed on this computer."
                Case 988
                    Return "Please specify a network computer"
                Case 989
                    Return "Only updates are offered for installation which are not installed on this computer."
                Case 990
                    Return "Local computer"
                Case 991
                    Return "I would like to select missing updates of this computer"
                Case 992
                    ' "dd.mm.yyyy" is returned as literal text. No date is put in its place
                    ' anywhere in this function.
                    Return "Use offline information of dd.mm.yyyy "
                Case 993
                    Return "Network computer"
                Case 994
                    Return "I would like to select missing updates of a network computer"
                Case 995
                    Return "I would like to select missing updates of a network computer"
                Case 996
                    Return "Title"
                Case 997
                    Return "Classification"
                Case 998
                    Return "Description"
                Case 999
                    Return "Update identifier"
                ' Text 1272 gives a reworded version of this sentence under its own number.
                Case 1000
                    Return "The below listed report displays the most important data"
                Case 1001
                    Return "Establish temporarly connection to a WSUS server"
                Case 1002
                    Return "I would like to establish a connection to a WSUS server"
                Case 1003
                    Return "I would like to remove the connection to a WSUS server"
                Case 1004
                    Return "Establish connection"
                Case 1005
                    Return "Remove connection"
                Case 1006
                    Return "Specify the settings for the following categories. They apply for the entire program."
                Case 1007
                    Return "Not sure about the text"
                Case 1008
                    Return "Specifying an update for a file"
                Case 1009
                    Return "Restart update service"
                Case 1010
                    Return "Temporary WSUS connection"
                Case 1011
                    Return "List of all files"
                Case 1012
                    Return "More tools"
                Case 1013
                    Return "Cross-functional tools"
                Case 1014
                    Return "Information"
                Case 1015
                    Return "Select products"
                Case 1016
                    Return "Please select products from the list below which you like to use"
                ' Texts 1017 to 1019 end with a colon and a space for a value. Text 1020 "Minutes"
                ' has no leading space, so "Duration: " followed by 12, a space and 1020 reads
                ' "Duration: 12 Minutes" only if that middle space is added.
                Case 1017
                    Return "Start of examination: "
                Case 1018
                    Return "End of examination: "
                Case 1019
                    Return "Duration: "
                Case 1020
                    Return "Minutes"
                Case 1021
                    Return "Load installation sequence"
                Case 1022
                    Return "Exclude updates"
                Case 1023
                    Return "Prepare update folder"
                Case 1024
                    Return "Create user-defined installation sequence"
                Case 1025
                    Return "The updates are shown or hidden"
                Case 1026
                    Return "Hide updates"
                Case 1027
                    Return "Mark the updates you want to hide. A multi selection is possible. You can undo this action as well."
                Case 1028
                    Return "Updates"
                Case 1029
                    Return "The updates have been unhidden."
                Case 1030
                    Return "Unhide updates"
                Case 1031
                    Return "Mark the updates you want to unhide"
                Case 1032
                    Return "KB number"
                Case 1033
                    Return "Title"
                Case 1034
                    Return "Description"
                Case 1035
                    Return "File name"
                ' Text 1036 is a plain column heading with no colon. It is not part of the
                ' four-name header at 655.
                Case 1036
                    Return "Date and time"
                Case 1037
                    Return "Notice"
                Case 1038
                    Return "Event log"
                Case 1039
                    Return "Update search"
                Case 1040
                    Return "Download volume in MB:"
                Case 1041
                    Return "The file has been recorded."
                Case 1042
                    Return "Used search term:"
                Case 1043
                    Return "Searching in folder:"
                Case 1044
                    Return "Converting .esd file"
                Case 1045
                    Return "Opening image"
                Case 1046
                    Return "Integrating updates"
                Case 1047
                    Return "Integrating drivers"
                Case 1048
                    Return "Integrating more files"
                ' "Search term:" returns again at 1249, and the form without a colon is at 903.
                Case 1049
                    Return "Search term:"
                Case 1050
                    Return "Saving changes"
                Case 1051
                    Return "Rejecting changes"
                Case 1052
                    Return "Rejecting changes because of a problem"
                Case 1053
                    Return "Creating DVD"
                Case 1054
                    Return "Copy product DVD"
                ' The trailing space lets a computer name follow. For example, this text followed
                ' by PC1 reads "Creating report for PC1".
                Case 1055
                    Return "Creating report for "
                Case 1056
                    Return "Collecting update information"
                Case 1057
                    Return "Reading event log"
                Case 1058
                    Return "Download components for Windows XP and earlier"
                Case 1059
                    Return "Create new update folder"
                Case 1060
                    Return "Setting Windows Update preferences and configuring services"
                Case 1061
                    Return "Take over update folder"
                Case 1062
                    Return "Connection details:"
                Case 1063
                    Return "I would like to create an .esd file"
                Case 1064
                    Return "Creating .esd file"
                Case 1065
                    Return "If necessary, search for new updates with Windows Update to establish the connection to the WSUS server."
                ' The trailing space lets a server name follow. For example, this text followed by
                ' SRV01 reads "Removing connection to SRV01".
                Case 1066
                    Return "Removing connection to "
                Case 1067
                    Return "Please specify the path where the files for the old system are stored."
                Case 1068
                    Return "Express mode"
                Case 1069
                    Return "Scanning for updates"
                Case 1070
                    Return "Download updates"
                ' This text ends with a space but has no preposition. A target placed straight
                ' after it reads, for example, "Copying files E:\".
                Case 1071
                    Return "Copying files "
                Case 1072
                    Return "Please specify a file."
                Case 1073
                    Return "Please specify a description."
                Case 1074
                    Return "The data have been saved."
                Case 1075
                    Return "Exclude updates"
                Case 1076
                    Return "Search updates"
                Case 1077
                    Return "Hide updates"
                Case 1078
                    Return "Unhide updates"
                Case 1079
                    Return "You do not have selected a product."
                Case 1080
                    Return "You do not have selected an installation phase."
                Case 1081
                    Return "You do not have selected a language."
                Case 1082
                    Return "Unpacking Office files"
                Case 1083
                    Return "Editing new files"
                Case 1084
                    Return "List updates"
                Case 1085
                    Return "Please specify a path to the drivers, e. g. C:\Drivers"
                Case 1086
                    Return "Please specify the path to the stored updates."
                Case 1087
                    Return "Please specify the folder in which you would like to search with the search term."
                Case 1088
                    Return "The product DVD was not found on the hard disk."
                Case 1089
                    Return "The image is still open. Please close it before."
                Case 1090
                    Return "Please select the category of the Office product."
                Case 1091
                    Return "Please specify the folder where the product DVD is stored."
                Case 1092
                    Return "Please specify a description."
                Case 1093
                    Return "Copying Office DVD"
                Case 1094
                    Return "Copy Office DVD from folder"
                Case 1095
                    Return "Read update information"
                Case 1096
                    Return "Download drivers"
                Case 1097
                    Return "The download has been completed. The drivers are unpacked now."
                Case 1098
                    Return "Unpack driver"
                Case 1099
                    Return "View event log"
                Case 1100
                    Return "Update Sysinternals Suite"
                Case 1101
                    Return "The Update Service has been restarted."
                Case 1102
                    Return "Please specify the target folder where the files should be stored."
                Case 1103
                    Return "Copy Windows product DVD"
                Case 1104
                    Return "Please check if the selected mass storage device is plugged in."
                Case 1105
                    Return "Copy selected files"
                Case 1106
                    Return "All files are listed which are in the update folder. These can be selected individually and copied afterwards."
                Case 1107
                    Return "Restart update service"
                Case 1108
                    Return "The Windows update service will be stopped and the respective folder deleted. After a restart the folder will be created once again."
                Case 1109
                    Return "Descriptions"
                Case 1110
                    Return "Data of the updates, e. g. KB number, title, description and file name will be displayed clearly."
                Case 1111
                    Return "Event log"
                Case 1112
                    Return "The event log lists all activites which have been caused by Get WSUS Content .NET"
                Case 1113
                    Return "Create new update folder"
                Case 1114
                    Return "In case the update folder is not available it can be created with this function. The updates can be downloaded once again."
                Case 1115
                    Return "Sysinternals Suite"
                Case 1116
                    Return "The Sysinternals Suite will be downloaded and the files will be unpacked to the program folder afterwards"
                Case 1117
                    Return "System restore"
                Case 1118
                    Return "The system restore will be started and changes to the system can be made undone"
                Case 1119
                    Return "Download local drivers"
                Case 1120
                    Return "This computer will be scanned and drivers will be downloaded"
                Case 1121
                    Return "Downloaded updates"
                Case 1122
                    Return "All files which have been downloaded from the WSUS server can be selected individually"
                Case 1123
                    Return "Update information"
                Case 1124
                    Return "Information to the updates will be displayed, e. g. title, classification, description, etc."
                Case 1125
                    Return "Listing of all files"
                Case 1126
                    Return "All files and their physical path on the WSUS server will be listed"
                Case 1127
                    Return "Database entry"
                Case 1128
                    Return "Please make a choice."
                ' Texts 1129 to 1132 end at the colon. A value joined directly would read, for
                ' example, "Query data for:PC1" unless a space is added where it is placed.
                Case 1129
                    Return "Query data for:"
                Case 1130
                    Return "Searching for updates on:"
                Case 1131
                    Return "Searching for missing updates on:"
                Case 1132
                    Return "Download driver for:"
                Case 1133
                    Return "Please specify a network computer."
                ' This text ends with neither a colon nor a space. A user name appended directly
                ' would join the word "for".
                Case 1134
                    Return "Password for"
                ' The single quotes around 'Administrator' are ordinary characters inside the
                ' double-quoted string and need no escaping.
                Case 1135
                    Return "Please specify the password for the user 'Administrator'."
                Case 1136
                    Return "Exclude updates"
                Case 1137
                    Return "This computer will be scanned and the updates found can be excluded for further use"
                Case 1138
                    Return "Hide updates"
                Case 1139
                    Return "This computer will be scanned and the updates found can be hidden basicly"
                Case 1140
                    Return "Unhide updates"
                Case 1141
                    Return "Previously hidden updates can be basicly unhide for further search"
                ' The colon closes the sentence with no space after it, so a file name placed next
                ' needs its own separator.
                Case 1142
                    Return "The following file was not integrated because the corresponding KB number was excluded:"
                Case 1143
                    Return "The update folder already exists. Please specify a different folder."
                Case 1144
                    Return "Clipboard"
                Case 1145
                    ' The quote marks around "Next" are typographic characters, not ASCII. They
                    ' survive only if the file keeps an encoding that holds them.
                    Return "Copy the appropriate update to the clipboard and then click ‚Next‘"
                Case 1146
                    Return "Mount folder:"
                Case 1147
                    Return "Not all necessary files could be found."
                Case 1148
                    Return "Cleanup"
                Case 1149
                    Return "All not required files will be deleted."
                Case 1150
                    Return "Cleanup update folder"
                Case 1151
                    Return "The running task was not completed yet."
                ' Texts 1152 to 1155 return the same sentence under four numbers. Rewording it
                ' everywhere means editing all four Cases.
                Case 1152
                    Return "No items have been selected."
                Case 1153
                    Return "No items have been selected."
                Case 1154
                    Return "No items have been selected."
                Case 1155
                    Return "No items have been selected."
                Case 1156
                    Return "Please specify a computer."
                Case 1157
                    Return "Please specify a password."
                Case 1158
                    Return "Please select files which have to be installed in the given order."
                Case 1159
                    Return "Please select the program folder."
                Case 1160
                    Return "Please select the update folder."
                Case 1161
                    Return "The specified folder does not exist."
                Case 1162
                    Return "Setup will install Get WSUS Content .NET and make basic settings"
                Case 1163
                    Return "Language"
                Case 1164
                    Return "Language:"
                Case 1165
                    Return "Execution"
                Case 1166
                    Return "I would like to use the program portable"
                Case 1167
                    Return "I would like to install the program"
                Case 1168
                    Return "Program folder"
                Case 1169
                    Return "Storage location for updates"
                Case 1170
                    Return "Browse"
                Case 1171
                    Return "Links"
                Case 1172
                    Return "Start Get WSUS Content with CTRL+G"
                Case 1173
                    Return "I would like to create a link on the desktop"
                Case 1174
                    Return "I would like to create a link in the control panel (requires restart)"
                Case 1175
                    Return "I would like to restart the computer later"
                ' The angle brackets in 1176 and 1177 are plain characters in a Visual Basic
                ' string, and they appear on the text as typed.
                Case 1176
                    Return "< Back"
                Case 1177
                    Return "Next >"
                Case 1178
                    Return "End"
                Case 1179
                    Return "Additional components"
                Case 1180
                    Return "I'm using Windows 2000, Server 2000, Windows XP or Windows Server 2003"
                Case 1181
                    Return "The necessary components already exist."
                Case 1182
                    Return "Proxy server"
                Case 1183
                    Return "I'm using a proxy server"
                Case 1184
                    Return "Address:"
                Case 1185
                    Return "Port:"
                Case 1186
                    Return "Clean up update file "
                Case 1187
                    Return "The update file will be cleaned up of not needed or not available entries anymore."
                Case 1188
                    Return "Supported products"
                Case 1189
                    Return "My selection"
                Case 1190
                    Return "Exclude updates"
                Case 1191
                    Return "Specify the updates which you do not want to use"
                Case 1192
                    Return "Overview"
                Case 1193
                    Return "Found updates on this computer"
                Case 1194
                    Return "Excluded"
                Case 1195
                    Return "Description:"
                Case 1196
                    Return "Please select one of the options"
                ' The hyphen with spaces around it is a plain ASCII character, unlike the en dash
                ' used in 974 and 978.
                Case 1197
                    Return "You can download updates for several computers - including local computer, network computers and third party computers."
                Case 1198
                    Return "Local computer"
                Case 1199
                    Return "Network computer"
                Case 1200
                    Return "Use name or IP address"
                Case 1201
                    Return "Third party computers"
                Case 1202
                    Return "Select the file which includes the saved information"
                Case 1203
                    Return "Gather additional data"
                Case 1204
                    Return "Gather files which are not delivered by Microsoft Update"
                Case 1205
                    Return "Data to be saved"
                Case 1206
                    Return "File:"
                Case 1207
                    Return "I would like to prevent to delete the file"
                Case 1208
                    Return "Description:"
                Case 1209
                    Return "Parameters:"
                Case 1210
                    Return "Product:"
                Case 1211
                    Return "Installation phase:"
                Case 1212
                    Return "Language:"
                Case 1213
                    Return "Remove outdated files"
                Case 1214
                    Return "Only the updates will be listed which are marked as not necessary by the Windows Update Agent."
                Case 1215
                    Return "Select missing updates"
                Case 1216
                    Return "Only those updates will be offered for installation which are not installed on this computer"
                Case 1217
                    Return "Network computer"
                Case 1218
                    Return "I would like to select missing updates of a network computer"
                Case 1219
                    Return "Use name or IP address"
                Case 1220
                    Return "Recordset to be stored"
                Case 1221
                    Return "File:"
                Case 1222
                    Return "Language:"
                Case 1223
                    Return "Installation phase:"
                Case 1224
                    Return "Description:"
                Case 1225
                    Return "Copy product DVD"
                Case 1226
                    Return "The product DVD is the installation media from which the software will be installed"
                Case 1227
                    Return "Physical media available"
                Case 1228
                    Return "I would like to copy the product DVD to hard disk"
                Case 1229
                    Return "The product DVD has been already copied to hard disk"
                Case 1230
                    Return "No physical media available"
                Case 1231
                    Return "I would like to use the product DVD from a folder"
                Case 1232
                    Return "Please select the folder which includes the product DVD"
                Case 1233
                    Return "Description of the product DVD, e. g. GRMCULXFREO_DE_DVD"
                Case 1234
                    Return "Edit Windows Image"
                Case 1235
                    Return "Select the Windows Image you want to edit and perform one of the listed tasks"
                Case 1236
                    Return "Tool"
                Case 1237
                    Return "I do not want to use the WAIK"
                Case 1238
                    Return "I would like to use the WAIK"
                Case 1239
                    Return "WAIK:"
                Case 1240
                    Return "Path:"
                Case 1241
                    Return "Where do I can download the WAIK?"
                Case 1242
                    Return "Tasks and sources"
                Case 1243
                    Return "Tasks:"
                Case 1244
                    Return "Image:"
                Case 1245
                    Return "Index:"
                Case 1246
                    Return "Updates:"
                Case 1247
                    Return "Driver:"
                Case 1248
                    Return "Path:"
                Case 1249
                    Return "Search term:"
                Case 1250
                    Return "Overview of indices"
                Case 1251
                    Return "Copy Office product DVD"
                Case 1252
                    Return "The product DVD is the installation media from which the software will be installed"
                Case 1253
                    Return "Physical media available"
                Case 1254
                    Return "I would like to copy the product DVD to hard disk"
                Case 1255
                    Return "The product DVD has already been copied to hard disk"
                Case 1256
                    Return "Physical media not available"
                Case 1257
                    Return "I would like to use the product DVD from a folder"
                Case 1258
                    Return "Select the folder which includes the product DVD"
                Case 1259
                    Return "Description of the product DVD, e. g. Office12"
                Case 1260
                    Return "Category of the Office product"
                Case 1261
                    Return "Bit version"
                Case 1262
                    Return "I'm using the 32bit version"
                Case 1263
                    Return "I'm using the 64bit version"
                Case 1264
                    Return "Show update informationen"
                Case 1265
                    Return "Please specify a KB number. The appropriate information will be displayed."
                Case 1266
                    Return "Create report"
                Case 1267
                    Return "You can create a report for this computer or for computers of the network"
                Case 1268
                    Return "Selection"
                Case 1269
                    Return "I would like to create a report for this computer"
                Case 1270
                    Return "I would like to create a report for a network computer"
                Case 1271
                    Return "Use name or IP address"
                Case 1272
                    Return "The report below shows the most important data"
                Case 1273
                    Return "Determine SHA1 values"
                Case 1274
                    Return "Select a file and determine if the file is damaged"
                Case 1275
                    Return "Data"
                Case 1276
                    Return "File:"
                Case 1277
                    Return "Download:"
                Case 1278
                    Return "Local file:"
                ' Text 1279 ends at the colon, while 1609 gives the same word without one.
                Case 1279
                    Return "Identical:"
                Case 1280
                    Return "Clean-up update file"
                Case 1281
                    Return "The update file will be cleaned up of not necessary or not present entries"
                Case 1282
                    Return "Supported products"
                Case 1283
                    Return "My selection"
                Case 1284
                    Return "Files to be copied"
                Case 1285
                    Return "Select files which have been extracted from the WSUS server"
                Case 1286
                    Return "Please specify a file from the WSUS folder"
                Case 1287
                    Return "Data"
                Case 1288
                    Return "Download driver of network computers"
                Case 1289
                    Return "The below mentioned computer will be scanned and its drivers will be downloaded"
                Case 1290
                    Return "Network computer"
                Case 1291
                    Return "Network computer:"
                Case 1292
                    Return "Please fill out the fields to start a network installation"
                Case 1293
                    Return "Details"
                Case 1294
                    Return "Determine computer information"
                Case 1295
                    Return "For the given computer the below mentioned information will be displayed"
                Case 1296
                    Return "Input"
                Case 1297
                    Return "Computer:"
                Case 1298
                    Return "Admin password:"
                Case 1299
                    Return "Operating system:"
                Case 1300
                    Return "Version:"
                Case 1301
                    Return "Service Pack:"
                Case 1302
                    Return "Architecture:"
                Case 1303
                    Return "Processor:"
                Case 1304
                    ' The leading space is part of the text. It keeps a space between this
                    ' fragment and whatever text is placed before it. The backslash is a literal
                    ' character, not an escape.
                    Return " Computer\Admin"
                Case 1305
                    Return "Settings for Microsoft Update"
                Case 1306
                    Return "Specify if the computer shall get updates for Microsoft products by Windows Update"
                Case 1307
                    Return "Target"
                Case 1308
                    Return "This computer"
                Case 1309
                    Return "Network computer:"
                ' The backslash in "computer\admin" is a literal character, as in 1304. Visual
                ' Basic string literals have no escape sequences.
                Case 1310
                    Return "Password computer\admin"
                Case 1311
                    Return "Settings"
                Case 1312
                    Return "Do not use Microsoft Update"
                Case 1313
                    Return "Use Microsoft Update"
                Case 1314
                    Return "Options:"
                Case 1315
                    Return "Scheduled install day:"
                Case 1316
                    Return "Scheduled install time:"
                Case 1317
                    Return "Defer updates (only Windows 10 and higher)"
                Case 1318
                    Return "Take back settings"
                Case 1319
                    Return "Windows 10 Upgrade"
                Case 1320
                    Return "Deactive automatic update to Windows 10 (including Windows 8.1)"
                Case 1321
                    Return "General options"
                Case 1322
                    Return "Identified products"
                Case 1323
                    Return "Environment information"
                Case 1324
                    Return "Get WSUS Content .NET has gathered subsequent information"
                Case 1325
                    Return "Select languages"
                Case 1326
                    Return "For language-dependent products like Windows XP select the applicable language"
                Case 1327
                    Return "Data are not available"
                ' This text is lowercase and has no leading space. A count placed before it needs
                ' a space added to read, for example, "12 updates".
                Case 1328
                    Return "updates"
                Case 1329
                    Return "The clean-up has been performed."
                Case 1330
                    Return "Create bootable external device"
                Case 1331
                    Return "Please specify the information below to create a bootable device"
                Case 1332
                    Return "Data for external HDD"
                Case 1333
                    Return "External HDD:"
                Case 1334
                    Return "Refresh"
                Case 1335
                    Return "Primary partition in %:"
                Case 1336
                    Return "Primary partition in MB:"
                Case 1337
                    Return "I would like to use NTFS (no UEFI support possible)"
                Case 1338
                    Return "Addtional data"
                Case 1339
                    Return "Product key:"
                Case 1340
                    Return "Select external HDD"
                Case 1341
                    Return "I would like to prepare the mass-storage device and copy the data"
                Case 1342
                    Return "I would like to copy the data only"
                Case 1343
                    Return "Do you want to continue?"
                Case 1344
                    Return "I would like to use the standard settings"
                Case 1345
                    Return "I would like to use different settings"
                Case 1346
                    Return "Users of the portable version do please click here to update"
                Case 1347
                    Return "Create sequence"
                Case 1348
                    Return "Please select a product."
                Case 1349
                    Return "Components for Windows XP and earlier"
                Case 1350
                    Return "Missing components will be downloaded which are necessary for Windows XP and earlier"
                Case 1351
                    Return "User:"
                Case 1352
                    Return "Password:"
                Case 1353
                    Return "Please enter a user name for the proxy server."
                Case 1354
                    Return "Please enter a password for the proxy server."
                Case 1355
                    Return "There were problems regarding the display of the taskbar."
                Case 1356
                    ' The two vbCr characters separate the warning from the closing question with
                    ' bare carriage returns only. The parts are joined with +, which concatenates
                    ' because all parts are strings.
                    Return "If you are running a WSUS-Server in your network, this option leads to scans for Windows Updates exclusively online. The WSUS-Server will be bypassed." + vbCr + vbCr + "Do you want to continue?"
                Case 1357
                    Return "Alternative Download server"
                Case 1358
                    Return "Please specify a alternative Download server."
                Case 1359
                    Return "The installation sequence has been saved."
                Case 1360
                    Return "Installation time of updates is temporarily postponed."
                Case 1361
                    Return "Installation time of updates is reset to the original values."
                Case 1362
                    ' ControlChars.NewLine is the carriage return and line feed pair. Using it
                    ' twice leaves an empty line between the two sentences.
                    Return "Unfortunately, Microsoft has an error in Windows 10 and the scan function is limited." + ControlChars.NewLine + ControlChars.NewLine + "Unfortunately it is not available for network functions."
                Case 1363
                    Return "The offline catalogue will be downloaded from the Microsoft Servers."
                Case 1364
                    Return "The offline catalogue was downloaded."
                Case 1365
                    Return "Use offline search"
                Case 1366
                    Return "Help"
                Case 1367
                    Return "Readme"
                Case 1368
                    Return "Manual"
                Case 1369
                    Return "The detailed manual is currently only available in German."
                Case 1370
                    Return "Manage favorites"
                Case 1371
                    Return "From the list of all tasks select those tasks for quick access"
                Case 1372
                    Return "Available tasks"
                Case 1373
                    Return "Selected tasks"
                Case 1374
                    Return "Favorites"
                Case 1375
                    Return "The favorites have been removed."
                Case 1376
                    Return "The favorites have been created."
                Case 1377
                    Return "The WAIK could not be found."
                Case 1378
                    Return "Specify the path from which the DVD shall be created."
                Case 1379
                    Return "Create bootable Windows DVD"
                Case 1380
                    Return "The following data will be used to create a bootable Windows DVD"
                Case 1381
                    Return "Create DVD"
                Case 1382
                    Return "Please specify the source folder from which the DVD shall be created."
                Case 1383
                    Return "Create Windows DVD"
                Case 1384
                    Return "Product DVD"
                ' Texts 1385 and 1386 start in lowercase with no leading space, so they complete a
                ' sentence begun by a value. For example, "abc", a space, then 1385 reads "abc is
                ' not a numerical value."
                Case 1385
                    Return "is not a numerical value."
                Case 1386
                    Return "is a numerical value."
                Case 1387
                    Return "Update identified products"
                ' The colon ends the text without a space, so a KB number placed after it needs a
                ' separator.
                Case 1388
                    Return "The download of the following KB number is incorrect:"
                Case 1389
                    Return "Offline Search"
                Case 1390
                    Return "Select product family"
                Case 1391
                    Return "Select one of the product families and all available files will be copied from the WSUS server."
                Case 1392
                    Return "Available product families"
                Case 1393
                    Return "Selected product family"
                Case 1394
                    Return "Determine product families"
                Case 1395
                    Return "Select product"
                Case 1396
                    Return "Select one of the products and all available files will be copied from the WSUS server."
                Case 1397
                    Return "Available products"
                Case 1398
                    Return "Selected product"
                Case 1399
                    Return "Determine products"
                ' The trailing space lets a name follow. For example, this text followed by Office
                ' reads "Data are requested for: Office".
                Case 1400
                    Return "Data are requested for: "
                Case 1401
                    Return "Product"
                Case 1402
                    Return "Product family"
                Case 1403
                    Return "The entry cannot be selected because it is a node."
                Case 1404
                    Return "The selection contained nodes and was skipped."
                Case 1405
                    Return "Extract files by product"
                Case 1406
                    Return "Extract files by product family"
                Case 1407
                    Return "Extract all updates of a selected product."
                Case 1408
                    Return "Extract all updates of a selected product family."
                Case 1409
                    Return "Adjustment Window"
                ' Texts 1410 to 1412 name three modes. Texts 1414 and 1415 name the hybrid and
                ' online searches, and 1389 the offline one. All are independent strings.
                Case 1410
                    Return "Online"
                Case 1411
                    Return "Offline"
                Case 1412
                    Return "Hybrid"
                Case 1413
                    Return "Scanmode"
                Case 1414
                    Return "Hybrid Search"
                Case 1415
                    Return "Online Search"
                Case 1416
                    Return "I would like to capture the extracted files"
                Case 1417
                    Return "Window size"
                Case 1418
                    Return "Please select a file"
                Case 1419
                    Return "Path used:"
                Case 1420
                    Return "This mode is not supported by Microsoft for networks."
                Case 1421
                    Return "Password administrator"
                Case 1422
                    Return "Search"
                Case 1423
                    Return "Start scan"
                ' The trailing space lets a count follow. For example, this text followed by 8
                ' reads "Number of downloaded updates: 8".
                Case 1424
                    Return "Number of downloaded updates: "
                Case 1425
                    Return "OK"
                Case 1426
                    Return "Cancel"
                Case 1427
                    Return "Searching for updates"
                ' Texts 1428 and 1575 are identical, each ending with a space for a count. Both
                ' must be edited to keep them alike.
                Case 1428
                    Return "Number of updates found: "
                Case 1429
                    Return "The download was completed."
                Case 1430
                    Return "The found updates have already been downloaded."
                Case 1431
                    ' These two language names are plain labels. The function always returns
                    ' English text whatever value is selected here.
                    Return "German"
                Case 1432
                    Return "English"
                Case 1433
                    Return "Language of the grapfical user interface"
                Case 1434
                    Return "Language"
                Case 1435
                    Return "Select path"
                ' Texts 1436 and 1437 are two consecutive labels, so 1436 plus one gives the
                ' opposite word.
                Case 1436
                    Return "On"
                Case 1437
                    Return "Off"
                Case 1438
                    Return "Sources"
                Case 1439
                    Return "The missing font was installed on Windows 10. Please restart Get WSUS Content .NET"
                Case 1440
                    Return "Selection of updates"
                Case 1441
                    Return "Information"
                Case 1442
                    Return "Mass storage device / DVD"
                Case 1443
                    Return "Folder on hard disk"
                Case 1444
                    Return "Files already exist"
                Case 1445
                    Return "Intergrate updates"
                Case 1446
                    Return "Source of Windows files"
                Case 1447
                    Return "Target and index"
                Case 1448
                    Return "Index of Windows Image"
                Case 1449
                    Return "Source and target"
                ' Numbering skips from 1449 to 1550 here. Indices 1450 through 1549 have no Case,
                ' so they reach the final "Not specified" return.
                Case 1550
                    Return "Tasks"
                Case 1551
                    Return "Start"
                Case 1552
                    Return "Storage location of image"
                Case 1553
                    Return "No source was found"
                Case 1554
                    Return "No files have been copied."
                Case 1555
                    Return "The files have been copied to the hard disk drive."
                Case 1556
                    Return "Information"
                Case 1557
                    Return "No image has been found on the hard disk drive"
                Case 1558
                    Return "The image was opened"
                Case 1559
                    Return "The image has been converted into an .esd file"
                Case 1560
                    Return "The changes were saved"
                Case 1561
                    Return "The changes were rejected"
                Case 1562
                    Return "The information has been determined"
                Case 1563
                    Return "The updates have been integrated"
                ' The trailing space lets a count follow. For example, this text followed by 4
                ' reads "Number of integrated updates: 4".
                Case 1564
                    Return "Number of integrated updates: "
                Case 1565
                    Return "The .wim file was not found. The process is cancelled."
                Case 1566
                    Return "The image has been converted into an .wim file"
                Case 1567
                    Return "The file wsusscn2.cab is beeing downloaded"
                Case 1568
                    Return "It is scanned for updates"
                Case 1569
                    Return "The following file was downloaded: "
                Case 1570
                    Return "The updates are downloaded"
                Case 1571
                    Return "File used:"
                Case 1572
                    Return "The key in the registry was not found"
                Case 1573
                    Return "Searching online for updates"
                Case 1574
                    Return "Searching offline for updates"
                Case 1575
                    Return "Number of updates found: "
                ' Texts 1576 and 1577 are a consecutive pair of opposite words, and 1579 joins
                ' both words in one label.
                Case 1576
                    Return "Hide"
                Case 1577
                    Return "Show"
                Case 1578
                    Return "The updates have been shown or hidden"
                Case 1579
                    Return "Show or hide"
                Case 1580
                    Return "Information to be stored"
                Case 1581
                    Return "Description"
                Case 1582
                    Return "Parameter"
                Case 1583
                    Return "Product"
                Case 1584
                    Return "Installation phase"
                Case 1585
                    Return "File to be saved"
                Case 1586
                    Return "Select"
                Case 1587
                    Return "Save"
                Case 1588
                    Return "Service Pack"
                Case 1589
                    Return "Update"
                Case 1590
                    Return "Please enter a description"
                Case 1591
                    Return "No file has been selected"
                Case 1592
                    Return "No parameter has been specified"
                Case 1593
                    Return "Success"
                Case 1594
                    Return "The file has been successfully stored."
                Case 1595
                    Return "Tasks"
                Case 1596
                    Return "The process has not been started yet."
                Case 1597
                    Return "Clean up update directory"
                Case 1598
                    Return "The process has been successfully completed."
                ' Texts 1599 and 1600 end with a colon and a space so a value can follow. For
                ' example, 1600 followed by 3 reads "Number of deleted files: 3".
                Case 1599
                    Return "Last time processed: "
                Case 1600
                    Return "Number of deleted files: "
                Case 1601
                    Return "The file could not be found"
                Case 1602
                    Return "The files have been copied."
                Case 1603
                    Return "Notification"
                Case 1604
                    Return "Selection of missing updates"
                Case 1605
                    Return "File to be checked"
                Case 1606
                    Return "File"
                Case 1607
                    Return "Evaluation"
                Case 1608
                    Return "Local file"
                Case 1609
                    Return "Identical"
                Case 1610
                    Return "Various informationen"
                Case 1611
                    Return "Open"
                Case 1612
                    Return "Miscellaneous"
                Case 1613
                    Return "Connect to a WSUS server"
                Case 1614
                    Return "Connection data"
                Case 1615
                    Return "Disconnect from a WSUS server"
                Case 1616
                    Return "The report has been created."
                Case 1617
                    Return "Windows Update has been deactivated."
                Case 1618
                    Return "Windows Update has been activated and configured."
                Case 1619
                    Return "Information for the external hard drive"
                Case 1620
                    Return "Data partition drive:"
                Case 1621
                    Return "The files have been copied."
                Case 1622
                    Return "Copy data to:"
                Case 1623
                    Return "The file was successfully imported."
                Case 1624
                    Return "No data has been imported yet."
                Case 1625
                    Return "Would you like to continue and download the content?"
                Case 1626
                    Return "No missing updates were found."
                Case 1627
                    Return "The image has not been copied to the hard drive yet."
                Case 1628
                    Return "The report has not been generated yet"
                Case 1629
                    Return "Updates"
                Case 1630
                    Return "The log has not been loaded yet"
                Case 1631
                    Return "The report was generated"
                Case 1632
                    Return "The protocol was loaded"
                Case 1633
                    Return "No files have been copied yet"
                ' The trailing space lets a count follow. For example, this text followed by 6
                ' reads "Number of copied files: 6".
                Case 1634
                    Return "Number of copied files: "
                Case 1635
                    Return "The program must be restarted to apply the changes."
                Case 1636
                    Return "The updates have been identified."
                Case 1637
                    Return "The updates have been saved and will be excluded."
                ' This label ends at the colon with no space. A count appended directly needs a
                ' separator to avoid "processed:6".
                Case 1638
                    Return "Number of updates processed:"
                Case 1639
                    Return "Would you like to update the list?"
                Case 1640
                    Return "The list has been refreshed."
                Case 1641
                    Return "No product was selected."
                Case 1642
                    Return "No installation phase was selected."
                Case 1643
                    Return "KB-Number"
                Case 1644
                    Return "Link"
                Case 1645
                    Return "No KB-Number was provided."
                Case 1646
                    Return "No link was provided."
                Case 1647
                    Return "No description was provided."
                Case 1648
                    Return "Title"
                Case 1649
                    Return "No title was provided."
                ' This text starts in lowercase with no leading space, like 851. A name placed
                ' before it needs a space added, giving, for example, "KB1 was recorded."
                Case 1650
                    Return "was recorded."
                Case 1651
                    Return "The installation files are in .swm format, which Get WSUS Content .NET does not work with."
                Case 1652
                    Return "Source of installation files:"
                Case 1653
                    Return "The files are already on the hard drive."
                Case 1654
                    Return ".esd files cannot be opened. Firstly, convert the .esd image to .wim format."
                Case 1655
                    Return "The update folder will be deleted"
                Case 1656
                    Return "The update folder was deleted"
                Case 1657
                    Return "The event log will be created"
                Case 1658
                    Return "The event log was created"
                Case 1659
                    Return "No drive was specified for the data partition."
                Case 1660
                    Return "Please enter a group"
                Case 1661
                    Return "No WSUS server has been specified."
                Case 1662
                    Return "No WSUS status server has been specified."
                Case 1663
                    Return "No alternative download server has been specified."
                Case 1664
                    Return "No computer group has been specified."
                Case 1665
                    Return "Searching for outdated files"
                Case 1666
                    Return "Restart application"
                Case 1667
                    Return "Please select a task"
                Case 1668
                    Return "The image has not been copied to the hard disk yet"
                Case 1669
                    Return "The drivers are being copied"
                Case 1670
                    Return "The drivers have been copied"
                Case 1671
                    Return "Would you like to open the folder in Windows Explorer?"
                Case 1672
                    Return "No connection has been established yet"
                Case 1673
                    Return "The connection is being established"
                Case 1674
                    Return "The connection has been established"
                Case 1675
                    Return "The connection is being removed"
                Case 1676
                    Return "The connection has been removed"
                Case 1677
                    Return "Debugging"
                Case 1678
                    Return "Local path to WSUSscan2.cab"
                Case 1679
                    Return "You must specify a path to WSUSscan2.cab."
                Case 1680
                    Return "contact@mail.example"
                Case 1681
                    Return "Analyzes Windows machines for Microsoft Updates and installs them."
                Case 1682
                    Return "Beyond that it can also install Updates from third-party vendors and sources."
                Case 1683
                    Return "Translation: Alex Morgan, Chris Tanner and Dana Whitfield"
                Case 1684
                    Return "https://social.example/GetWsusContent.Int"
                Case 1685
                    Return "https://social.example/GetWsusContent"
                Case 1686
                    Return "Icons by courtesy of http://www.vistaicons.com/"
                Case 1687
                    Return "Special thanks go to Alex Morgan for all the valuable tips, assistance and for his Device Remover that came very handy on WMI queries. http://www.tools.example/software/deviceremover/"
                Case 1688
                    Return "Uses FontReg https://code.kliu.org/misc/fontreg/"
                Case 1689
                    Return "About"
                Case 1690
                    Return "No updates have been listed yet"
                Case 1691
                    Return "The updates have been listed"
                ' Texts 1692 and 1694 end with a colon and a space. For example, 1694 followed by
                ' 9 reads "Number found entries: 9".
                Case 1692
                    Return "Number of selected updates: "
                Case 1693
                    Return "Load files"
                Case 1694
                    Return "Number found entries: "
                Case 1695
                    Return "Installation sequence - step 2"
                Case 1696
                    Return "No data was found. Start with step 1 of the installation sequence."
                Case 1697
                    Return "The list has been reordered"
                Case 1698
                    Return "Please enter a file name"
                Case 1699
                    Return "Please enter a description"
                Case 1700
                    Return "The files were captured as a sequence."
                Case 1701
                    Return "Please enter a KB number"
                Case 1702
                    Return "Please enter a title"
                Case 1703
                    Return "Please enter a link"
                Case 1704
                    Return "No file was specified."
                Case 1705
                    Return "No installation phase was specified."
                Case 1706
                    Return "No KB-Number was specified."
                Case 1707
                    Return "No title was specified."
                Case 1708
                    Return "No description was specified."
                Case 1709
                    Return "No link was specified."
                Case 1710
                    Return "The file "
                Case 1711
                    ' Indices 1710 and 1711 frame a file name. The trailing space in 1710 and the
                    ' leading space here separate the name from the words.
                    Return " already exists."
                Case 1712
                    Return "Please enter a new file name."
                Case 1713
                    Return "KB numbers must consist of digits only."
                Case 1714
                    Return "The files are selected according to the following pattern:"
                Case 1715
                    Return "Import Data"
                Case 1716
                    Return "The data has been imported"
                Case 1717
                    Return "Updated file"
                Case 1718
                    Return "Copy file"
                ' Texts 1719 to 1721 end with a colon and a space so a path or language can
                ' follow. For example, 1720 followed by D:\Updates reads "Update folder:
                ' D:\Updates".
                Case 1719
                    Return "Installation path: "
                Case 1720
                    Return "Update folder: "
                Case 1721
                    Return "Language: "
                Case 1722
                    Return "The files have been updated"
                Case 1723
                    Return "Setup was completed successfully"
                Case 1724
                    Return "Include"
                Case 1725
                    Return "Exclude"
                Case 1726
                    Return "The process has not been started yet"
                Case 1727
                    Return "The process has been completed"
                Case 1728
                    Return "The settings are configured"
                ' Texts 1729 and 1730 are two consecutive choices, so 1729 plus one gives the
                ' other word.
                Case 1729
                    Return "Light"
                Case 1730
                    Return "Dark"
                Case 1731
                    Return "System settings"
                Case 1732
                    Return "Exclude updates"
                Case 1733
                    Return "Are not displayed in the program"
                Case 1734
                    Return "Download updates"
                Case 1735
                    Return "Save to the update archive"
                Case 1736
                    Return "Hide updates"
                Case 1737
                    Return "Do not include when scanning"
                Case 1738
                    Return "Get updates from other sources"
                Case 1739
                    Return "Maintaining the update directory"
                Case 1740
                    Return "Show all recorded updates"
                Case 1741
                    Return "Show only missing updates"
                Case 1742
                    Return "Select updates"
                Case 1743
                    Return "Sort and record updates"
                Case 1744
                    Return "Detailed information about updates"
                Case 1745
                    Return "Overview of the update status"
                Case 1746
                    Return "Copy files from the update directory"
                Case 1747
                    Return "Check files for damage"
                Case 1748
                    Return "Restart the Windows Update service"
                Case 1749
                    Return "Show detailed events"
                Case 1750
                    Return "Make various updates"
                Case 1751
                    Return "Connect a computer to WSUS"
                Case 1752
                    Return "Make specific adjustments"
                Case 1753
                    Return "General program settings"
                Case 1754
                    Return "Set the source and scan mode"
                Case 1755
                    Return "Create a bootable mass storage device"
                Case 1756
                    Return "Setup is starting"
                Case 1757
                    Return "Update is starting"
                Case 1758
                    Return "The list is being created"
                Case 1759
                    Return "The list has been created"
                Case 1760
                    Return "The list has not been created yet"
                Case 1761
                    Return "No data is available"
                Case 1762
                    Return "No file has been specified"
                ' The file name in this sentence is wording only. This function neither looks for
                ' the file nor depends on it.
                Case 1763
                    Return "The default values are being used because Setup could not find the Parameter.txt file."
                ' Texts 1764 and 1765 are an action label and its completion message, kept as two
                ' separate Cases.
                Case 1764
                    Return "Create portable version"
                Case 1765
                    Return "The portable version was created."
                Case 1766
                    ' 1766 is the highest index with a Case. Any larger number falls through to
                    ' "Not specified".
                    Return "Would you like to view the directory in File Explorer?"

            End Select

        Catch ex As Exception
            ' Any exception raised inside the Try ends up here, and its message is returned as if
            ' it were interface text. The caller therefore gets a string from this function and
            ' never an exception.
            Return ex.Message
        End Try

        ' This is reached when no Case matches, so every index without its own Case gets "Not
        ' specified". That covers negative numbers, 761 through 770, 1450 through 1549, and
        ' anything above 1766. It is the same text as Case 0.
        Return "Not specified"


    End Function

End Module
