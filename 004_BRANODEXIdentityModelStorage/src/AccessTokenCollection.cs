/*
 * Keeps access tokens in a thread-safe, unordered bag behind the ICollection interface, so one
 * store can be shared by AddOrUpdateAccessTokenHandler, CountAccessTokenHandler,
 * GetAccessTokenHandler and ClearAccessTokenHandler. Add and enumeration go straight to the bag.
 * Clear and Remove are built from repeated TryTake calls because the bag has no way to remove a
 * chosen item. Add, Contains and Remove reject null items.
 */
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;

using BRANODEX.IdentityModel;

namespace BRANODEX.IdentityModel.Storage
{
    public class AccessTokenCollection : ICollection<IAccessToken>
    {
        /// <summary>
        /// The bag is unordered and allows duplicates: Add does no lookup, so the same token can be
        /// stored twice, and Remove then takes out only one of them.
        /// </summary>
        private readonly ConcurrentBag<IAccessToken> _accessTokens = new ConcurrentBag<IAccessToken>();

        public IEnumerator<IAccessToken> GetEnumerator()
        {
            return _accessTokens.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        public void Add(IAccessToken item)
        {
            if (item == null)
            {
                throw new ArgumentNullException(nameof(item));
            }

            _accessTokens.Add(item);
        }

        public void Clear()
        {
            // Takes one item per pass until the bag reports empty. Items other threads add while
            // this runs are taken too.
            while (_accessTokens.Count > 0)
            {
                IAccessToken accessToken;

                _accessTokens.TryTake(out accessToken);
            }
        }

        public bool Contains(IAccessToken item)
        {
            if (item == null)
            {
                throw new ArgumentNullException(nameof(item));
            }

            return _accessTokens.Contains(item);
        }

        public void CopyTo(IAccessToken[] array, int arrayIndex)
        {
            if (array == null)
            {
                throw new ArgumentNullException(nameof(array));
            }

            _accessTokens.CopyTo(array, arrayIndex);
        }

        public bool Remove(IAccessToken item)
        {
            if (item == null)
            {
                throw new ArgumentNullException(nameof(item));
            }

            IAccessToken accessToken;
            var others = new List<IAccessToken>();

            // The bag cannot take a given item, so items are taken until it comes up and the
            // others are put back.
            while (_accessTokens.TryTake(out accessToken))
            {
                // The static Equals uses the token's own equality, which is by reference unless an
                // IAccessToken implementation overrides it.
                if (Equals(accessToken, item))
                {
                    break;
                }

                others.Add(accessToken);
                // An exhausted bag leaves null here, which the return below reads as not found.
                // For example, with a bag holding x and y, removing z takes x and y, puts both
                // back, and returns false.
                accessToken = null;
            }

            // Only the non-matching items go back, so the match staying out is what removes it.
            others.ForEach(_accessTokens.Add);

            return accessToken != null;
        }

        public int Count
        {
            get
            {
                return _accessTokens.Count;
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
