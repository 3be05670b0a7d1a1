namespace Pelvera.Office.Application.UI
{
    /// <summary>
    /// How the comment editor (005 Wizard.CommentEditorDialog) writes a macro into the text:
    /// Locale puts the macro name between square brackets, as [User Name].
    /// </summary>
    public enum MacroFieldParenthesis
    {
        Locale = 0
    }
}
