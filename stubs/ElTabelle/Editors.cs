// Stand-in for the ElTabelle grid (namespace GrapeCity.Win.ElTabelle) that 003 calls, written for
// this program: the drop-down list editor that Sheet.CellEditor puts into a range of cells.
using System.Collections.Generic;

namespace GrapeCity.Win.ElTabelle.Editors
{
    public class ComboBoxEditor
    {
        /// <summary>The choices offered, in order.</summary>
        public List<object> Items { get; } = new List<object>();

        /// <summary>False: only the listed choices can be picked; True: the user may also type.</summary>
        public bool Editable { get; set; } = true;
    }
}
