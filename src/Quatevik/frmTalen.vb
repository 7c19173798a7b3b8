' Turns message codes such as "LDO-00006" into display text in one of six languages. VulTalen
' fills one message table per language (nlMessages, enMessages, frMessages, deMessages,
' esMessages, elMessages), and every table uses the same codes. Show_Message and Get_Message both
' choose a table from My.Settings.Culture, fetch the template for the code and replace the <p1> to
' <p5> markers with the caller's arguments. Show_Message then puts the text at the top of the
' Quatevik history list and passes it to Spreek, while Get_Message only returns the string.
' VulTalen has to run before either lookup, because both only read the tables it fills.
Namespace Quatevik
''' <summary>
''' Holds the language data and the two lookup routines that the rest of the program calls with a
''' code and up to five parameter strings.
''' </summary>
Module frmTalen

#Region "TALEN"

    ''' <summary>
    ''' Adds the same 41 codes to each table: LDO-00000 to LDO-00039 plus LDO-99999. A code gives
    ''' the same kind of message in every language, so a message added here must get the same code
    ''' in all six tables, or lookups fail for the languages that lack it. Nothing is cleared first,
    ''' so this fills empty tables once at startup.
    ''' </summary>
    Public Sub VulTalen()
        'rede: Taal Selectie

        nlMessages.add("LDO-00000", "U heeft voor de Nederlandse taal gekozen")
        nlMessages.add("LDO-00001", "Selectie geannuleerd door de gebruiker")
        nlMessages.add("LDO-00002", "Selectie voltooid")
        nlMessages.add("LDO-00003", "Spelvolgorde bepalen")
        ' <p1> is replaced with whatever the caller passes as param1. For example,
        ' Get_Message("LDO-00004", "3") under "nl" gives "Spel begint met 3 speler(s)".
        nlMessages.add("LDO-00004", "Spel begint met <p1> speler(s)")
        nlMessages.add("LDO-00005", "<p1>: jouw beurt om de dobbelsteen te gooien")
        ' LDO-00006 and LDO-00014 have the same wording in this table, but they remain separate
        ' codes that callers choose between.
        nlMessages.add("LDO-00006", "<p1> gooide <p2>")
        nlMessages.add("LDO-00007", "Het spel is begonnen!")
        nlMessages.add("LDO-00008", "<p1> begint het spel")
        nlMessages.add("LDO-00009", "Computer tegenstander <p1> begint het spel")
        nlMessages.add("LDO-00010", "<p1> moet als volgende gooien")
        nlMessages.add("LDO-00011", "Computer tegenstander <p1> is de volgende")
        nlMessages.add("LDO-00012", "Computer tegenstander <p1> moet als volgende gooien")
        ' Two markers are used here: param1 fills <p1> and param2 fills <p2>. For example, ("Jan",
        ' "4") gives "Jan: geen pion kan 4 plaatsen verzet worden".
        nlMessages.add("LDO-00013", "Computer tegenstander <p1> gooide <p2>")
        nlMessages.add("LDO-00014", "<p1> gooide <p2>")
        nlMessages.add("LDO-00015", "Pion <p1> wordt geslagen en gaat terug naar de basis")
        nlMessages.add("LDO-00016", "<p1> selecteer een pion om te zetten")
        nlMessages.add("LDO-00017", "Wachten op <p1> om een Pion te kiezen")
        nlMessages.add("LDO-00018", "<p1> had zes nodig voor een nieuwe Pion")
        nlMessages.add("LDO-00019", "<p1>, jouw beurt om te gooien")
        nlMessages.add("LDO-00020", "<p1> zet nieuwe Pion op start")
        nlMessages.add("LDO-00021", "<p1> gooit opnieuw om de nieuwe pion te verzetten")
        nlMessages.add("LDO-00022", "<p1> moet opnieuw gooien")
        nlMessages.add("LDO-00023", "<p1>: geen pion kan <p2> plaatsen verzet worden")
        ' vbNewLine makes this a two-line text: a statement about the player on the first line and
        ' a question about going on with the game on the second.
        nlMessages.add("LDO-00024", "6 gegooid, <p1> speelt opnieuw")
        nlMessages.add("LDO-00025", "Niet meer doorgaan met het huidige spel?")
        nlMessages.add("LDO-00026", "Spel onderbroken door de gebruiker")
        nlMessages.add("LDO-00027", "Er loopt nu geen spel. Een nieuw spel beginnen?")
        nlMessages.add("LDO-00028", "Quatevik vraagt:")
        nlMessages.add("LDO-00029", "Quatevik zegt:")
        nlMessages.add("LDO-00030", "geen spelers gekozen, terug naar keuze scherm?")
        nlMessages.add("LDO-00031", "Geen Stem beschikbaar voor de gekozen taal")
        nlMessages.add("LDO-00032", "<p1> heeft het spel gewonnen!")
        nlMessages.add("LDO-00033", "<p1> heeft plaats <p2> bereikt")
        ' The first line repeats the wording of LDO-00032, and the continue question is added on
        ' the next line.
        nlMessages.add("LDO-00034", "<p1> heeft het spel gewonnen!" & vbNewLine & "Spel voortzetten voor de overige speler(s)?")
        nlMessages.add("LDO-00035", "<p1> eindigt op plaats <p2> " & vbNewLine & "Spel voortzetten voor de overige speler(s)?")
        nlMessages.add("LDO-00036", "Game over, het spel is afgelopen.")
        nlMessages.add("LDO-00037", "Alle spelers zijn gefinished. Game over")
        nlMessages.add("LDO-00038", "Geen stem gevonden")
        nlMessages.add("LDO-00039", "De stem is uitgeschakeld")
        ' The template is only the marker, so the result is exactly param1. This lets a caller
        ' send free text through the same history and speech path.
        nlMessages.add("LDO-99999", "<p1>")

        'Engels
        enMessages.add("LDO-00000", "You selected the English language")
        enMessages.add("LDO-00001", "Selection cancelled by user")
        enMessages.add("LDO-00002", "Selection finished")
        enMessages.add("LDO-00003", "Determining the playsequence in the game")
        enMessages.add("LDO-00004", "New game started with <p1> players")
        enMessages.add("LDO-00005", "<p1>: your turn to throw the die")
        enMessages.add("LDO-00006", "<p1> threw <p2>")
        enMessages.add("LDO-00007", "Game has started!")
        enMessages.add("LDO-00008", "<p1> begins the game")
        enMessages.add("LDO-00009", "Computer Opponent <p1> begins the game")
        enMessages.add("LDO-00010", "<p1> has to throw next")
        enMessages.add("LDO-00011", "Computer Opponent <p1> is next")
        enMessages.add("LDO-00012", "Computer Opponent <p1> has to throw next")
        enMessages.add("LDO-00013", "Computer Opponent <p1> threw <p2>")
        enMessages.add("LDO-00014", "<p1> threw <p2>")
        enMessages.add("LDO-00015", "Pawn <p1> is hit and is send back to base")
        enMessages.add("LDO-00016", "<p1> choose Pawn to move")
        enMessages.add("LDO-00017", "Waiting for <p1> to select a Pawn")
        enMessages.add("LDO-00018", "<p1> needed 6 for a new pawn")
        enMessages.add("LDO-00019", "<p1>, your turn to throw the dice")
        enMessages.add("LDO-00020", "<p1> places new Pawn on start")
        enMessages.add("LDO-00021", "<p1> throws again to move new pawn")
        enMessages.add("LDO-00022", "<p1> has to throws again")
        ' The number of places comes in as text through param2. For example, ("Anna", "5") gives
        ' "Anna: no pawns can move 5 places".
        enMessages.add("LDO-00023", "<p1>: no pawns can move <p2> places")
        enMessages.add("LDO-00024", "6 thrown, <p1> has another go")
        enMessages.add("LDO-00025", "Cancel current game?")
        enMessages.add("LDO-00026", "Game interrupted by user")
        enMessages.add("LDO-00027", "No game in session currently, start a new one?")
        enMessages.add("LDO-00028", "Quatevik asks:")
        enMessages.add("LDO-00029", "Quatevik says:")
        enMessages.add("LDO-00030", "No players selected, go back to selection window?")
        enMessages.add("LDO-00031", "No Voice available for current language")
        enMessages.add("LDO-00032", "<p1> has won the game!")
        ' Here <p2> is the finishing position that the caller passes as text, for example "2",
        ' which gives "Anna: place reached: 2".
        enMessages.add("LDO-00033", "<p1>: place reached: <p2>")
        enMessages.add("LDO-00034", "<p1> has won the game!" & vbNewLine & "Continue the game for the other player(s)?")
        enMessages.add("LDO-00035", "<p1> finishes on place <p2>." & vbNewLine & "Continue the game for the other players?")
        enMessages.add("LDO-00036", "Game over")
        enMessages.add("LDO-00037", "All players have finished, game over")
        enMessages.add("LDO-00038", "No voice found")
        enMessages.add("LDO-00039", "Voice is disabled")
        ' Pass-through code, as in every other table.
        enMessages.add("LDO-99999", "<p1>")


        'FRANS
        frMessages.add("LDO-00000", "Vous avez choisi la langue française")
        frMessages.add("LDO-00001", "Sélection annulée par l'utilisateur")
        frMessages.add("LDO-00002", "Sélection terminée")
        frMessages.add("LDO-00003", "Déterminer la séquence de jouer")
        frMessages.add("LDO-00004", "Nouveau jeu commencé avec <p1> joueurs")
        frMessages.add("LDO-00005", "<p1>: à votre tour de lancer le dé")
        frMessages.add("LDO-00006", "<p1> a jeté <p2>")
        frMessages.add("LDO-00007", "Le jeu a commencé!")
        frMessages.add("LDO-00008", "<p1> lance le jeu")
        frMessages.add("LDO-00009", "L'adversaire de l'ordinateur <p1> commence la partie")
        frMessages.add("LDO-00010", "<p1> doit lancer le dé maintenant")
        frMessages.add("LDO-00011", "L'adversaire de l'ordinateur <p1> au suivante")
        frMessages.add("LDO-00012", "L'adversaire de l'ordinateur <p1> doit lancer le prochain")
        frMessages.add("LDO-00013", "L'adversaire de l'ordinateur <p1> a jeté <p2>")
        frMessages.add("LDO-00014", "<p1> a jeté <p2>")
        frMessages.add("LDO-00015", "Le pion <p1> est touché et renvoyé à la base")
        frMessages.add("LDO-00016", "<p1> choisissez Pion à déplacer")
        frMessages.add("LDO-00017", "En attente de <p1> pour sélectionner un pion")
        frMessages.add("LDO-00018", "<p1> en avait besoin de 6 pour un nouveau pion")
        frMessages.add("LDO-00019", "<p1>, à vous de lancer le dé")
        frMessages.add("LDO-00020", "<p1> place un nouveau pion au départ")
        frMessages.add("LDO-00021", "<p1> relance pour déplacer un nouveau pion")
        frMessages.add("LDO-00022", "<p1> relance encore une fois")
        frMessages.add("LDO-00023", "<p1>: aucun pion ne peut déplacer <p2> places")
        frMessages.add("LDO-00024", "6 lancés, <p1> rejoue")
        frMessages.add("LDO-00025", "Annuler le jeu en cours?")
        frMessages.add("LDO-00026", "Jeu interrompu par l'utilisateur")
        frMessages.add("LDO-00027", "Aucun jeu en session actuellement, en commencer un nouveau?")
        frMessages.add("LDO-00028", "Quatevik demande:")
        frMessages.add("LDO-00029", "Quatevik dit:")
        frMessages.add("LDO-00030", "Aucun joueur sélectionné, revenir à la fenêtre de sélection?")
        frMessages.add("LDO-00031", "Aucune voix disponible pour la langue actuelle")
        frMessages.add("LDO-00032", "<p1> a gagné la partie!")
        frMessages.add("LDO-00033", "<p1>: lieu atteint: <p2>")
        frMessages.add("LDO-00034", "<p1> a gagné la partie!" & vbNewLine & "Continuer le jeu pour les autres joueurs?")
        frMessages.add("LDO-00035", "<p1> se termine à la place <p2>." & vbNewLine & "Continuer le jeu pour les autres joueurs?")
        frMessages.add("LDO-00036", "Jeu terminé")
        frMessages.add("LDO-00037", "Tous les joueurs ont terminé, la partie est terminée")
        frMessages.add("LDO-00038", "Aucune voix trouvée")
        frMessages.add("LDO-00039", "La voix est désactivée")
        ' Pass-through entry that ends the French table.
        frMessages.add("LDO-99999", "<p1>")

        'Duits
        deMessages.add("LDO-00000", "Sie haben die deutsche Sprache gewählt")
        deMessages.add("LDO-00001", "Auswahl vom Benutzer abgebrochen")
        deMessages.add("LDO-00002", "Auswahl beendet")
        deMessages.add("LDO-00003", "Spielreihenfolge bestimmen")
        deMessages.add("LDO-00004", "Neues Spiel mit <p1> Spielern gestartet")
        deMessages.add("LDO-00005", "<p1>: Sie sind an der Reihe, der Würfel zu werfen")
        deMessages.add("LDO-00006", "<p1> warf <p2>")
        deMessages.add("LDO-00007", "Das Spiel hat begonnen!")
        deMessages.add("LDO-00008", "<p1> startet das Spiel")
        deMessages.add("LDO-00009", "Computergegner <p1> beginnt das Spiel")
        deMessages.add("LDO-00010", "<p1> jetzt als nächstes werfen")
        deMessages.add("LDO-00011", "Computergegner <p1> ist jetzt an der Reihe")
        deMessages.add("LDO-00012", "Computergegner <p1> muss als nächstes werfen")
        deMessages.add("LDO-00013", "Computergegner <p1> warf <p2>")
        deMessages.add("LDO-00014", "<p1> warf <p2>")
        deMessages.add("LDO-00015", "Bauer <p1> wird getroffen und zur Basis zurückgeschickt")
        deMessages.add("LDO-00016", "<p1> wähle Bauer um zu bewegen")
        deMessages.add("LDO-00017", "Warten auf <p1> um einen Bauern auszuwählen")
        deMessages.add("LDO-00018", "<p1> brauchte 6 für einen neuen Bauern")
        deMessages.add("LDO-00019", "<p1>, du bist dran, der Würfel zu werfen")
        deMessages.add("LDO-00020", "<p1> setzt einen neuen Bauern beim Start")
        deMessages.add("LDO-00021", "<p1> wirft erneut, um einen neuen Bauern zu bewegen")
        deMessages.add("LDO-00022", "<p1> wirft nochmal")
        deMessages.add("LDO-00023", "<p1>: Keine Bauern können <p2> Plätze verschieben")
        deMessages.add("LDO-00024", "6 geworfen, <p1> spielt erneut")
        deMessages.add("LDO-00025", "Aktuelles Spiel abbrechen?")
        deMessages.add("LDO-00026", "Spiel vom Benutzer unterbrochen")
        deMessages.add("LDO-00027", "Derzeit kein Spiel in der Sitzung, ein neues starten?")
        deMessages.add("LDO-00028", "Quatevik fragt:")
        deMessages.add("LDO-00029", "Quatevik sagt:")
        deMessages.add("LDO-00030", "Keine Spieler ausgewählt, zurück zum Auswahlfenster?")
        deMessages.add("LDO-00031", "Für die aktuelle Sprache ist keine Stimme verfügbar")
        deMessages.add("LDO-00032", "<p1> hat das Spiel gewonnen!")
        deMessages.add("LDO-00033", "<p1>: platz erreicht: <p2>")
        ' The underscore-free line continuation after & is valid here because the statement ends
        ' in an operator, so both lines form one template string.
        deMessages.add("LDO-00034", "<p1> hat das Spiel gewonnen!" & vbNewLine &
                       "Das Spiel für die anderen Spieler fortsetzen?")
        deMessages.add("LDO-00035", "<p1> endet auf Platz <p2>." & vbNewLine &
                       "Das Spiel für die anderen Spieler fortsetzen?")
        deMessages.add("LDO-00036", "Game over, Spiel ist aus")
        deMessages.add("LDO-00037", "Alle Spieler haben das Spiel beendet, game over")
        deMessages.add("LDO-00038", "Keine Stimme gefunden")
        deMessages.add("LDO-00039", "Die Stimme ist deaktiviert")
        ' Pass-through entry that ends the German table.
        deMessages.add("LDO-99999", "<p1>")

        'Spaans
        esMessages.add("LDO-00000", "Has elegido el idioma español")
        esMessages.add("LDO-00001", "Selección cancelada por el usuario")
        esMessages.add("LDO-00002", "Selección terminada")
        esMessages.add("LDO-00003", "Primero determina la secuencia de juego")
        esMessages.add("LDO-00004", "Nuevo juego comenzó con <p1> jugadores")
        esMessages.add("LDO-00005", "<p1>: te toca tirar los dados")
        esMessages.add("LDO-00006", "<p1> Lanzó <p2>")
        esMessages.add("LDO-00007", "El juego ha comenzado!")
        esMessages.add("LDO-00008", "<p1> comienza el juego")
        esMessages.add("LDO-00009", "El oponente computadora <p1> comienza el juego")
        esMessages.add("LDO-00010", "<p1> tiene que lanzar el siguiente")
        esMessages.add("LDO-00011", "El oponente de la computadora <p1> es el siguiente")
        esMessages.add("LDO-00012", "El oponente de la computadora <p1> tiene que tirar el siguiente")
        esMessages.add("LDO-00013", "El oponente de la computadora <p1> lanzó <p2>")
        esMessages.add("LDO-00014", "<p1> lanzó <p2>")
        esMessages.add("LDO-00015", "El peón <p1> es golpeado y devuelto a la base")
        esMessages.add("LDO-00016", "<p1> elige Peón para mover")
        esMessages.add("LDO-00017", "Esperando <p1> para seleccionar un peón")
        esMessages.add("LDO-00018", "<p1> necesitaba 6 para un nuevo peón")
        esMessages.add("LDO-00019", "<p1>, te toca tirar lo dado")
        esMessages.add("LDO-00020", "<p1> coloca un nuevo peón al inicio")
        esMessages.add("LDO-00021", "<p1> lanza nuevamente para mover un nuevo peón")
        esMessages.add("LDO-00022", "<p1> lanza nuevamente")
        esMessages.add("LDO-00023", "<p1>: ningún peón puede mover <p2> lugares")
        esMessages.add("LDO-00024", "6 lanzados, <p1> juega de nuevo")
        esMessages.add("LDO-00025", "¿Cancelar el juego actual?")
        esMessages.add("LDO-00026", "Juego interrumpido por el usuario")
        esMessages.add("LDO-00027", "No hay ningún juego en sesión actualmente, ¿comenzar uno nuevo?")
        esMessages.add("LDO-00028", "Quatevik pide:")
        esMessages.add("LDO-00029", "Quatevik dice:")
        esMessages.add("LDO-00030", "No hay jugadores seleccionados, ¿volver a la ventana de selección?")
        esMessages.add("LDO-00031", "No hay voz disponible para el idioma actual")
        ' The template starts with "¡" before the marker, so the substituted name comes right
        ' after it, for example "¡Anna ha ganado el juego!".
        esMessages.add("LDO-00032", "¡<p1> ha ganado el juego!")
        esMessages.add("LDO-00033", "<p1>: lugar alcanzado: <p2>")
        esMessages.add("LDO-00034", "<p1> ha ganado el juego!" & vbNewLine &
                       "¿Continuar el juego para los otros jugadores?")
        esMessages.add("LDO-00035", "<p1> termina en el lugar <p2>." & vbNewLine &
                       "¿Continuar el juego para los otros jugadores?")
        esMessages.add("LDO-00036", "Juego terminado")
        esMessages.add("LDO-00037", "Todos los jugadores han terminado, juego terminado")
        esMessages.add("LDO-00038", "No se encontró voz")
        esMessages.add("LDO-00039", "La voz está deshabilitada")
        ' Pass-through entry that ends the Spanish table.
        esMessages.add("LDO-99999", "<p1>")

        'Grieks
        elMessages.add("LDO-00000", "Έχετε επιλέξει την ελληνική γλώσσα")
        elMessages.add("LDO-00001", "Η επιλογή ακυρώθηκε από τον χρήστη")
        elMessages.add("LDO-00002", "Η επιλογή ολοκληρώθηκε")
        elMessages.add("LDO-00003", "Πρώτα καθορίστε τη σειρά του παιχνιδιού")
        elMessages.add("LDO-00004", "Το νέο παιχνίδι ξεκίνησε με <p1> παίκτες")
        elMessages.add("LDO-00005", "<p1>: η σειρά σας να ρίξετε τα ζάρια")
        elMessages.add("LDO-00006", "Ο παίκτης <p1> έριξε <p2>")
        elMessages.add("LDO-00007", "Το παιχνίδι ξεκίνησε!")
        elMessages.add("LDO-00008", "<p1> ξεκινά το παιχνίδι")
        elMessages.add("LDO-00009", "Ο υπολογιστής <p1> ξεκινά το παιχνίδι")
        elMessages.add("LDO-00010", "<p1> πρέπει να ρίξει στη συνέχεια")
        elMessages.add("LDO-00011", "Ο υπολογιστής <p1> ειναι ο επόμενος")
        elMessages.add("LDO-00012", "Ο αντίπαλος του υπολογιστή <p1> πρέπει να ρίξει στη συνέχεια")
        elMessages.add("LDO-00013", "Ο υπολογιστής <p1> έριξε <p2>")
        elMessages.add("LDO-00014", "Ο παίκτης <p1> έριξε <p2>")
        elMessages.add("LDO-00015", "Το πιόνι <p1> χτυπιέται και στέλνεται πίσω στη βάση")
        elMessages.add("LDO-00016", "<p1> επιλέξτε Πιόνι για μετακίνηση")
        elMessages.add("LDO-00017", "Περιμένοντας τον παίκτη <p1> να επιλέξει ένα πιόνι")
        elMessages.add("LDO-00018", "<p1> πρέπει να ρίξετε 6 για ένα νέο πιόνι")
        elMessages.add("LDO-00019", "<p1>, η σειρά σας να ρίξει τα ζάρια")
        ' The marker can sit in the middle of the sentence. Replace finds <p1> wherever it appears
        ' in the text.
        elMessages.add("LDO-00020", "Ο παίκτης <p1> τοποθετεί το νέο πιόνι στην αφετηρία") ' p1 zet nieuwe pion op start
        elMessages.add("LDO-00021", "Ο παίκτης <p1> ξαναρίχνει για να μετακινήσει το νέο πιόνι")
        elMessages.add("LDO-00022", "Ο παίκτης <p1> ξαναρίχνει")
        elMessages.add("LDO-00023", "Ο παίκτης <p1>: κανένα πιόνι δεν μπορεί να μετακινηθεί <p2> θέσεις")
        elMessages.add("LDO-00024", "Ήρθε 6, ο παίκτης <p1> ξαναπαίζει")
        elMessages.add("LDO-00025", "Ακύρωση τρέχοντος παιχνιδιού;")
        elMessages.add("LDO-00026", "Διακόπηκε το παιχνίδι από τον χρήστη")
        elMessages.add("LDO-00027", "Δεν υπάρχει τρέχον παιχνίδι, θέλετε να ξεκινήσετε νέο παιχνίδι;")
        elMessages.add("LDO-00028", "To Quatevik rωτάει:")
        elMessages.add("LDO-00029", "To Quatevik λεει:")
        elMessages.add("LDO-00030", "Δεν έχουν επιλεγεί παίκτες, επιστροφή στο παράθυρο επιλογής;")
        elMessages.add("LDO-00031", "Δεν υπάρχει διαθέσιμη φωνή για την συγκεκριμένη γλώσσα")
        elMessages.add("LDO-00032", "Ο παίκτης <p1> κέρδισε το παιχνίδι!")
        elMessages.add("LDO-00033", "Ο παίκτης <p1> είναι στη θέση: <p2>")
        elMessages.add("LDO-00034", "Ο παίκτης <p1> έχει κερδίσει το παιχνίδι!" & vbNewLine &
                       "Συνέχεια του παιχνιδιού για τους άλλους παίκτες;")
        elMessages.add("LDO-00035", "Ο παίκτης <p1> τελειώνει στη θέση <p2>." & vbNewLine &
                       "Συνέχεια του παιχνιδιού για τους άλλους παίκτες;")
        elMessages.add("LDO-00036", "Τέλος παιχνιδιού")
        elMessages.add("LDO-00037", "Όλοι οι παίκτες έχουν τελειώσει, το παιχνίδι τελείωσε")
        elMessages.add("LDO-00038", "Δεν βρέθηκε φωνή")
        elMessages.add("LDO-00039", "Η φωνή είναι απενεργοποιημένη")
        ' Pass-through entry that ends the Greek table and the last table filled here.
        elMessages.add("LDO-99999", "<p1>")

    End Sub

    ''' <summary>
    ''' Looks up p_msg in the table for the current Culture, fills the markers, and then sends the
    ''' text to both the history list and Spreek. It has no error handling, so any failure in the
    ''' lookup or in either call goes back to the caller. To get the text without showing or
    ''' speaking it, use Get_Message.
    ''' </summary>
    Public Sub Show_Message(p_msg As String, Optional ByVal param1 As String = "", Optional ByVal param2 As String = "", Optional ByVal param3 As String = "", Optional ByVal param4 As String = "", Optional ByVal param5 As String = "")
        Dim ReturnMessage As String = ""
        ' Gets a fixed value just before the Spreek call. Its value is not read anywhere in this
        ' routine.
        Dim Succes As Integer
        ' Culture is read on every call, so a change to the setting affects the next message with
        ' no need to reload the tables.
        Select Case My.Settings.Culture
            Case "nl"
                ReturnMessage = nlMessages.item(p_msg)
            Case "en"
                ReturnMessage = enMessages.item(p_msg)
            Case "de"
                ReturnMessage = deMessages.item(p_msg)
            Case "fr"
                ReturnMessage = frMessages.item(p_msg)
            Case "es"
                ReturnMessage = esMessages.item(p_msg)
            Case "el"
                ReturnMessage = elMessages.item(p_msg)
            ' Any other Culture value, including an empty one, uses the English wording.
            Case Else
                ReturnMessage = enMessages.item(p_msg) 'default
        End Select
        ' The markers are replaced in order from <p1> to <p5>. A marker that appears inside an
        ' earlier argument is replaced too. For example, if param1 is "<p2>" and param2 is "6",
        ' the result shows "6".
        ReturnMessage = Replace(ReturnMessage, "<p1>", param1)
        ReturnMessage = Replace(ReturnMessage, "<p2>", param2)
        ' None of the templates in this module contains <p3>, <p4> or <p5>. These three calls only
        ' change the text when one of the earlier arguments brings such a marker in.
        ReturnMessage = Replace(ReturnMessage, "<p3>", param3)
        ReturnMessage = Replace(ReturnMessage, "<p4>", param4)
        ReturnMessage = Replace(ReturnMessage, "<p5>", param5)

        ' aan GUI history toevoegen
        Succes = 1
        ' Inserting at index 0 instead of adding at the end keeps the newest message at the top of
        ' the history list.
        Quatevik.lst_history.Items.Insert(0, ReturnMessage)
        ' Spreek gets exactly the string that was just put in the history, so the shown text and
        ' the spoken text match.
        Quatevik.Spreek(ReturnMessage, Succes)

    End Sub

    ''' <summary>
    ''' Builds the same text as Show_Message but only returns it, so callers can use it for
    ''' captions, dialog text or questions. Any exception is caught, and the code itself comes back
    ''' instead of the text.
    ''' </summary>
    Public Function Get_Message(p_msg As String, Optional ByVal param1 As String = "", Optional ByVal param2 As String = "", Optional ByVal param3 As String = "", Optional ByVal param4 As String = "", Optional ByVal param5 As String = "") As String
        ' The whole lookup and substitution is inside Try, so a failed table lookup or replacement
        ' ends in the Catch block and not in the caller.
        Try
            Dim temp As String = ""
            ' Uses the same Culture-to-table mapping as Show_Message. A new language has to be
            ' added to both Select Case blocks.
            Select Case My.Settings.Culture
                Case "nl"
                    temp = nlMessages.item(p_msg)
                Case "en"
                    temp = enMessages.item(p_msg)
                Case "de"
                    temp = deMessages.item(p_msg)
                Case "fr"
                    temp = frMessages.item(p_msg)
                Case "es"
                    temp = esMessages.item(p_msg)
                Case "el"
                    temp = elMessages.item(p_msg)
                Case Else
                    ' Fallback to English for any Culture value not handled above.
                    temp = enMessages.item(p_msg)
            End Select
            ' Same substitution order as in Show_Message. For example, "LDO-00006" with ("Jan",
            ' "5") under "en" gives "Jan threw 5".
            temp = Replace(temp, "<p1>", param1)
            temp = Replace(temp, "<p2>", param2)
            temp = Replace(temp, "<p3>", param3)
            temp = Replace(temp, "<p4>", param4)
            temp = Replace(temp, "<p5>", param5)
            ' On success, the caller gets the filled-in text.
            Return temp
        Catch ex As Exception
            ' The log line is only written when DebugRun is set, but the message box below always
            ' appears.
            If DebugRun Then QuatevikMod.WriteLog("[Get_Message] error " & ex.Message)
            ' The user sees the exception message whatever DebugRun is set to.
            MsgBox("[Get_Message] error " & ex.Message)
            ' Returning the code, for example "LDO-00031", gives the caller a non-empty string to
            ' go on with, and the code shows which entry could not be built.
            Return p_msg
        End Try
    End Function

#End Region


End Module
End Namespace
