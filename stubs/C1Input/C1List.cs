// Stand-in for ComponentOne C1.Win.C1List, which can't be had here: the sort direction that
// BriraRel.Combo.Sort takes (004 ContactControl, AddressControl).
namespace C1.Win.C1List
{
    public enum SortDirEnum { None, Ascending, Descending }
}
