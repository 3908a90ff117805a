/*
 * Wraps a string-producing delegate so that string, read afresh on every access, can be ordered
 * through IComparable using NaturalSort.
 */
using System;

namespace BRANODEX.Domain
{
    public class NaturalSortableObject : IComparable
    {
        private Func<string> valueGetter;

        public string Value
        {
            get
            {
                return valueGetter();
            }
        }

        public NaturalSortableObject(Func<string> valueGetter)
        {
            this.valueGetter = valueGetter;
        }

        public int CompareTo(object obj)
        {
            // The argument must be another NaturalSortableObject; the ordering itself comes from
            // NaturalSort comparing both current values.
            var otherValue = obj as NaturalSortableObject;
            return new NaturalSort().Compare(Value, otherValue.Value);
        }

        public override string ToString()
        {
            if (Value == null)
            {
                return null;
            }

            return Value.ToString();
        }
    }
}
