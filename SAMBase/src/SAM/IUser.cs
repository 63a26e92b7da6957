namespace SAM
{
    /// <summary>
    /// Bestimmt ein Benutzerrechtedatensatz in der SAM-Datenbank.
    /// </summary>
    public interface IRight
    {
        /// <summary>
        /// Name des Benutzerrechts.
        /// </summary>
        string Name { get; }
    }

    /// <summary>
    /// Bestimmt ein Benutzerobjekt in der SAM-Datenbank.
    /// </summary>
    public interface IUser
    {
        /// <summary>
        /// Prüft ob der Benutzer ein Recht 'rightName' besitzt. Ist
        /// der Parameter null oder enthält er den leeren String '',
        /// so wird implizit geprüft, ob es einen eindeutigen Benutzer
        /// gibt, der aber kein Recht besitzt. Dieser Fall wird über
        /// die Methode 'ConfirmRight' geklärt.<br/>
        /// Die Methode ist immer vorzuziehen, wenn geprüft werden soll,
        /// ob der Benutzer erkannt wurde aber keine Rechtedatensätze
        /// gebunden werden können bzw. sollen !
        /// </summary>
        /// <param name="rightName">Name des Benutzerrechts, das geprüft werden soll.</param>
        /// <returns>true falls das Recht besteht, false falls nicht</returns>
        bool HasRight(string rightName);

        /// <summary>
        /// Nachname / voller Anzeigename des Benutzers (wenn vorhanden<br />
        /// und ansonsten der entsprechende Login, vgl. <see cref="O:SAM.UserManager.User.FirstName" />)
        /// </summary>
        string CompleteName { get; }

        /// <summary>
        /// Vorname (kann leer sein, vgl. <see cref="O:SAM.UserManager.User.CompleteName" />)
        /// </summary>
        string FirstName { get; }

        /// <summary>
        /// Benutzerkennungsnummer
        /// </summary>
        int Id { get; }

        /// <summary>
        /// IFax-Benutzerkennung für Login (kann NULL sein?,
        /// ist eine eineindeutige Bezeichnung und enthält weder Sonderzeichen
        /// noch Leerzeichen).
        /// </summary>
        string IfaxLogin { get; }

        /// <summary>
        /// Gibt zurück, ob das durch das aktuell angemeldete Windows-Login
        /// definierte Benutzerkonto passt zu diesem Benutzer.
        /// Diese Property wird zur Anmeldung am SAM genutzt, wenn das angemeldete
        /// Windows-Login für die Anmeldung genutzt werden soll.
        /// </summary>
        bool IsCurrentWindowsUser { get; }

        /// <summary>
        /// Nachname des Benutzers
        /// </summary>
        string LastName { get; }

        /// <summary>
        /// Liste der dem Benutzer zugeordneten Rechte
        /// </summary>
        IRight[] Rights { get; }
    }
}
