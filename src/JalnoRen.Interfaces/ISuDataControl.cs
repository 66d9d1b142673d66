/*
 * Declares the flags a data control exposes: whether its data is changed, new or filtered, and
 * whether edit, group-change or save handling is under way.
 */
using NortaNix;

namespace JalnoRen.Interfaces
{
    public interface ISuDataControl
    {
        bool DataIsChanged { get; set; }
        bool this[bool IgnoreInDataEvents] { get; set; }
        bool DataIsFiltered { get; set; }
        bool DataIsNew { get; set; }
        bool InDataEditEvents { get; set; }
        bool InDataGroupChangedEvents { get; set; }
        bool InDataSaveEvents { get; set; }
    }
}
