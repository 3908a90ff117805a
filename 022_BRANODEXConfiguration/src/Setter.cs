/*
 * Holds the immutable address of one configuration variable: level, section, subsection and
 * variable name. An empty section falls back to the entry assembly's title, or "General" when
 * there is none, and an empty subsection falls back to "General". The shorter constructors use
 * ConfigLevel.User.
 */
using System;
using System.ComponentModel;
using System.Reflection;

namespace BRANODEX.Configuration;

public class Setter
{
    public Setter(ConfigLevel configLevel, string? sectionName, string? subSectionName, string variableName)
    {
        // Enum values outside the declared members are rejected.
        if (!Enum.IsDefined(typeof(ConfigLevel), configLevel))
            throw new InvalidEnumArgumentException("configLevel", (int)configLevel, typeof(ConfigLevel));
        Level = configLevel;

        // The assembly title is used when there is no section name; "General" is used when there
        // is no entry assembly or GetTitle gives null.
        if (!string.IsNullOrEmpty(sectionName)) Section = sectionName!;
        else
            Section =
                Assembly.GetEntryAssembly()
                    ?.GetTitle() ?? "General";
        SubSection = !string.IsNullOrEmpty(subSectionName) ? subSectionName! : "General";

        // The variable name is checked after the section is resolved, so an empty name throws only
        // after the entry assembly has been queried.
        if (string.IsNullOrEmpty(variableName)) throw new ArgumentNullException("variableName");
        Variable = variableName;
    }

    public Setter(string? sectionName, string? subSectionName, string variableName)
        : this(ConfigLevel.User, sectionName, subSectionName, variableName)
    {
    }

    public Setter(string? subSectionName, string variableName)
        : this(ConfigLevel.User, null, subSectionName, variableName)
    {
    }

    public Setter(string variableName)
        : this(ConfigLevel.User, null, null, variableName)
    {
    }

    public ConfigLevel Level { get; }
    public string Section { get; }
    public string SubSection { get; }
    public string Variable { get; }
}
