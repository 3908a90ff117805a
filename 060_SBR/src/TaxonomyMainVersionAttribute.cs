/*
 * Marks enum fields with a TaxonomyMainVersion and reads that value back by reflection. Both Get
 * overloads look up the member by name and return the attribute's stored value. They fall back to
 * TaxonomyMainVersion.None when the member or the attribute is missing.
 */
using System;
using System.Reflection;

[AttributeUsage(AttributeTargets.Field)]
public class TaxonomyMainVersionAttribute : System.Attribute
{
    private TaxonomyMainVersion m_name;

    public TaxonomyMainVersionAttribute(TaxonomyMainVersion name)
    {
        m_name = name;
    }

    public static TaxonomyMainVersion Get(Type tp, string name)
    {
        MemberInfo[] mi = tp.GetMember(name);

        if (mi != null && mi.Length > 0)
        {
            TaxonomyMainVersionAttribute attribute =
                Attribute.GetCustomAttribute(mi[0], typeof(TaxonomyMainVersionAttribute)) as TaxonomyMainVersionAttribute;

            if (attribute != null)
            {
                return attribute.m_name;
            }
        }
        return TaxonomyMainVersion.None;
    }


    /// <summary>
    /// A null value gives None. So does a ToString() result that is not a single member name, such
    /// as a combined flags value, because no member is found.
    /// </summary>
    public static TaxonomyMainVersion Get(object enm)
    {
        if (enm != null)
        {
            MemberInfo[] mi = enm.GetType().GetMember(enm.ToString());

            if (mi != null && mi.Length > 0)
            {
                TaxonomyMainVersionAttribute attribute =
                    Attribute.GetCustomAttribute(mi[0], typeof(TaxonomyMainVersionAttribute)) as TaxonomyMainVersionAttribute;

                if (attribute != null)
                {
                    return attribute.m_name;
                }
            }
        }
        return TaxonomyMainVersion.None;
    }
}
