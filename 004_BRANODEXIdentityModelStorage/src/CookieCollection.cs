/*
 * Keeps cookies in a thread-safe, unordered bag behind the ICollection interface, so
 * AddOrUpdateCookieHandler and ClearCookieHandler can share one store. Add and enumeration go
 * straight to the bag. Clear and Remove take items one at a time, because the bag cannot remove a
 * chosen item. Add, Contains and Remove reject null.
 */
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;

using BRANODEX.IdentityModel;

namespace BRANODEX.IdentityModel.Storage
{
    public class CookieCollection : ICollection<ICookie>
    {
        /// <summary>
        /// Duplicates are allowed, since Add does no lookup. Keeping one cookie per authority and
        /// name is left to AddOrUpdateCookieHandler.
        /// </summary>
        private readonly ConcurrentBag<ICookie> _cookies = new ConcurrentBag<ICookie>();

        public IEnumerator<ICookie> GetEnumerator()
        {
            return _cookies.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        public void Add(ICookie item)
        {
            if (item == null)
            {
                throw new ArgumentNullException(nameof(item));
            }

            _cookies.Add(item);
        }

        public void Clear()
        {
            // Loops until the bag reports empty, so cookies added concurrently during the clear
            // are taken too.
            while (_cookies.Count > 0)
            {
                ICookie cookie;

                _cookies.TryTake(out cookie);
            }
        }

        public bool Contains(ICookie item)
        {
            if (item == null)
            {
                throw new ArgumentNullException(nameof(item));
            }

            return _cookies.Contains(item);
        }

        public void CopyTo(ICookie[] array, int arrayIndex)
        {
            if (array == null)
            {
                throw new ArgumentNullException(nameof(array));
            }

            _cookies.CopyTo(array, arrayIndex);
        }

        public bool Remove(ICookie item)
        {
            if (item == null)
            {
                throw new ArgumentNullException(nameof(item));
            }

            ICookie cookie;
            var others = new List<ICookie>();

            // The bag cannot take a given item, so items are taken until it comes up and the
            // others are put back.
            while (_cookies.TryTake(out cookie))
            {
                // The static Equals uses the cookie's own equality, which is by reference unless
                // overridden.
                if (Equals(cookie, item))
                {
                    break;
                }

                others.Add(cookie);
                // When the bag runs out, this stays null and the method returns false. For
                // example, a bag holding a and b, asked to remove c, gets a and b back and returns
                // false.
                cookie = null;
            }

            // The matched cookie is not put back, and that is the removal.
            others.ForEach(_cookies.Add);

            return cookie != null;
        }

        public int Count
        {
            get
            {
                return _cookies.Count;
            }
        }

        public bool IsReadOnly
        {
            get
            {
                return false;
            }
        }
    }
}
