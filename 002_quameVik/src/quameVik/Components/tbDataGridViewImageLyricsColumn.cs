/*
 * A grid column subclass whose Clone override yields a copy of the same concrete column type.
 */
namespace quameVik.Components
{
    using System.Windows.Forms;

    public class tbDataGridViewImageLyricsColumn : tbDataGridViewColumn
    {

        public override object Clone()
        {
            // Building this subclass, not the base type, keeps the copy's type before tbClone
            // receives it.
            tbDataGridViewImageLyricsColumn localColumn1 = new tbDataGridViewImageLyricsColumn();
            this.tbClone(localColumn1);
            return localColumn1;
        }

    }
}
