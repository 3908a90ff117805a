/*
 * Maps each deployment environment to the address of four services. Each class has the same shape:
 * a static read-only list of four entries keyed by OtapEnvironments, a lookup that walks the list
 * and returns the first entry whose Name matches, a second lookup that returns just that entry's
 * Uri, and a constructor that copies Name and Uri from the entry it finds. Entries exist only for
 * development, test, acceptance and production. For undefined or customtest, every lookup and
 * every constructor taking an environment throws ArgumentException.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.Webservice.Base
{
  /// <summary>
  /// Values are numbered from 0 in declaration order, so undefined is the default of an
  /// uninitialized field or property.
  /// </summary>
  public enum OtapEnvironments
  {
    undefined,
    development,
    test,
    acceptance,
    production,
    customtest,
  }

  public class StatisticsServiceLocation
  {
    /// <summary>
    /// Development and test share one local address, so looking up either yields equal Uris but
    /// different entries whose Name differs.
    /// </summary>
    public static readonly IEnumerable<StatisticsServiceLocation> StatisticsServiceLocations = new List<StatisticsServiceLocation>()
    {
      new StatisticsServiceLocation() { Name = OtapEnvironments.development,     Uri = new Uri("https://localhost:44321/PmrStatisticsService.svc") },
      new StatisticsServiceLocation() { Name = OtapEnvironments.test,            Uri = new Uri("https://localhost:44321/PmrStatisticsService.svc") },
      new StatisticsServiceLocation() { Name = OtapEnvironments.acceptance,      Uri = new Uri("http://statistics-acc.vendor.example/PmrStatisticsService.svc") },
      new StatisticsServiceLocation() { Name = OtapEnvironments.production,      Uri = new Uri("http://statistics.vendor.example/PmrStatisticsService.svc") }
    };

    public OtapEnvironments Name { get; set; }
    public Uri Uri { get; set; }

    /// <summary>
    /// Leaves Name at undefined and Uri null; the static list uses it together with object
    /// initializers.
    /// </summary>
    public StatisticsServiceLocation() { }
    /// <summary>
    /// Builds a copy of the matching list entry rather than reusing it, so changing the new
    /// object's properties leaves the shared list untouched. If the environment has no entry, the
    /// ArgumentException from the lookup propagates and no object is created.
    /// </summary>
    public StatisticsServiceLocation(OtapEnvironments otapEnvironment)
    {
      var statisticsServiceLocation = StatisticsServiceLocation.GetStatisticsServiceLocationByOtapEnvironment(otapEnvironment);

      this.Name = statisticsServiceLocation.Name;
      this.Uri = statisticsServiceLocation.Uri;
    }

    /// <summary>
    /// Scans the list in order; with one entry per environment, the first match is the only one. It
    /// returns the shared list instance itself, so setting its Name or Uri changes what every later
    /// lookup sees.
    /// </summary>
    public static StatisticsServiceLocation GetStatisticsServiceLocationByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var statisticsServiceLocation in StatisticsServiceLocation.StatisticsServiceLocations)
      {
        if (otapEnvironment == statisticsServiceLocation.Name)
        {
          return statisticsServiceLocation;
        }
      }

      // The exception message is the literal text otapEnvironment, not the value that was passed
      // in.
      throw new ArgumentException("otapEnvironment");
    }

    /// <summary>
    /// Reads the statistics list. For production it returns the production statistics Uri, the same
    /// value as GetStatisticsServiceLocationByOtapEnvironment(production).Uri.
    /// </summary>
    public static Uri GetLicenseServiceUriByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var statisticsServiceLocation in StatisticsServiceLocation.StatisticsServiceLocations)
      {
        if (otapEnvironment == statisticsServiceLocation.Name)
        {
          return statisticsServiceLocation.Uri;
        }
      }

      throw new ArgumentException("otapEnvironment");
    }
  }

  public class LicenseServiceLocation
  {
    /// <summary>
    /// Development points at a plain-http local address, while the other three entries use https.
    /// </summary>
    public static readonly IEnumerable<LicenseServiceLocation> LicenseServiceLocations = new List<LicenseServiceLocation>()
    {
      new LicenseServiceLocation() { Name = OtapEnvironments.development,   Uri = new Uri("http://localhost:1664/Service.asmx") },
      new LicenseServiceLocation() { Name = OtapEnvironments.test,          Uri = new Uri("https://licentieservice-tst.vendor.example/Service.asmx") },
      new LicenseServiceLocation() { Name = OtapEnvironments.acceptance,    Uri = new Uri("https://licentieservice-acc.vendor.example/Service.asmx") },
      new LicenseServiceLocation() { Name = OtapEnvironments.production,    Uri = new Uri("https://licentieservice.vendor.example/Service.asmx") }
    };

    public OtapEnvironments Name { get; set; }
    public Uri Uri { get; set; }

    public LicenseServiceLocation() { }
    /// <summary>
    /// Same copy-on-construct pattern as the statistics class; an environment without an entry
    /// throws from the lookup before any property is set.
    /// </summary>
    public LicenseServiceLocation(OtapEnvironments otapEnvironment)
    {
      var licenseServiceLocation = LicenseServiceLocation.GetLicenseServiceLocationByOtapEnvironment(otapEnvironment);

      this.Name = licenseServiceLocation.Name;
      this.Uri = licenseServiceLocation.Uri;
    }

    public static LicenseServiceLocation GetLicenseServiceLocationByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var licenseServiceLocation in LicenseServiceLocation.LicenseServiceLocations)
      {
        if (otapEnvironment == licenseServiceLocation.Name)
        {
          return licenseServiceLocation;
        }
      }

      throw new ArgumentException("otapEnvironment");
    }

    /// <summary>
    /// Returns only the Uri of the matching license entry, so callers don't need the intermediate
    /// object.
    /// </summary>
    public static Uri GetLicenseServiceUriByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var licenseServiceLocation in LicenseServiceLocation.LicenseServiceLocations)
      {
        if (otapEnvironment == licenseServiceLocation.Name)
        {
          return licenseServiceLocation.Uri;
        }
      }

      throw new ArgumentException("otapEnvironment");
    }
  }

  public class SbrDownloadsLocation
  {
    /// <summary>
    /// Development and test share one storage address. Every Uri ends in a slash, which matters if
    /// a relative path is joined to it through the Uri(Uri, string) constructor: without the slash,
    /// the last segment would be replaced instead of extended.
    /// </summary>
    public static readonly IEnumerable<SbrDownloadsLocation> SbrDownloadsLocations = new List<SbrDownloadsLocation>()
    {
      new SbrDownloadsLocation() { Name = OtapEnvironments.development,     Uri = new Uri("https://sbrstoragetst01.blob.example/Sbr/") },
      new SbrDownloadsLocation() { Name = OtapEnvironments.test,            Uri = new Uri("https://sbrstoragetst01.blob.example/Sbr/") },
      new SbrDownloadsLocation() { Name = OtapEnvironments.acceptance,      Uri = new Uri("https://sbrstorageacc01.blob.example/Sbr/") },
      new SbrDownloadsLocation() { Name = OtapEnvironments.production,      Uri = new Uri("https://sbrstorageprod01.blob.example/Sbr/") }
    };

    public OtapEnvironments Name { get; set; }
    public Uri Uri { get; set; }

    public SbrDownloadsLocation() { }
    public SbrDownloadsLocation(OtapEnvironments otapEnvironment)
    {
      var downloadLocation = SbrDownloadsLocation.GetSbrDownloadsLocationByOtapEnvironment(otapEnvironment);

      this.Name = downloadLocation.Name;
      this.Uri = downloadLocation.Uri;
    }

    public static SbrDownloadsLocation GetSbrDownloadsLocationByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var sbrDownloadsLocation in SbrDownloadsLocation.SbrDownloadsLocations)
      {
        if (otapEnvironment == sbrDownloadsLocation.Name)
        {
          return sbrDownloadsLocation;
        }
      }

      throw new ArgumentException("otapEnvironment");
    }

    public static Uri GetSbrDownloadsLocationUriByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var sbrDownloadsLocation in SbrDownloadsLocation.SbrDownloadsLocations)
      {
        if (otapEnvironment == sbrDownloadsLocation.Name)
        {
          return sbrDownloadsLocation.Uri;
        }
      }

      throw new ArgumentException("otapEnvironment");
    }
  }

  public class UpdateManagerDownloadsLocation
  {
    /// <summary>
    /// Only the development entry points at a local host. Test, acceptance and production each have
    /// their own storage address, unlike the downloads list above, where development reuses the
    /// test address.
    /// </summary>
    public static readonly IEnumerable<UpdateManagerDownloadsLocation> UpdateManagerDownloadsLocations = new List<UpdateManagerDownloadsLocation>()
    {
      new UpdateManagerDownloadsLocation() { Name = OtapEnvironments.development,     Uri = new Uri("https://localhost:5001/downloads/") },
      new UpdateManagerDownloadsLocation() { Name = OtapEnvironments.test,            Uri = new Uri("https://onpremisesstoragetst01.blob.example/updatemanager/") },
      new UpdateManagerDownloadsLocation() { Name = OtapEnvironments.acceptance,      Uri = new Uri("https://onpremisesstorageacc01.blob.example/updatemanager/") },
      new UpdateManagerDownloadsLocation() { Name = OtapEnvironments.production,      Uri = new Uri("https://onpremisesstorageprod01.blob.example/updatemanager/") }
    };

    public OtapEnvironments Name { get; set; }
    public Uri Uri { get; set; }

    public UpdateManagerDownloadsLocation() { }
    /// <summary>
    /// Throws ArgumentException for undefined or customtest, since those environments have no
    /// entry.
    /// </summary>
    public UpdateManagerDownloadsLocation(OtapEnvironments otapEnvironment)
    {
      var downloadLocation = UpdateManagerDownloadsLocation.GetUpdateManagerDownloadsLocationByOtapEnvironment(otapEnvironment);

      this.Name = downloadLocation.Name;
      this.Uri = downloadLocation.Uri;
    }

    public static UpdateManagerDownloadsLocation GetUpdateManagerDownloadsLocationByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var updateManagerDownloadsLocation in UpdateManagerDownloadsLocation.UpdateManagerDownloadsLocations)
      {
        if (otapEnvironment == updateManagerDownloadsLocation.Name)
        {
          return updateManagerDownloadsLocation;
        }
      }

      throw new ArgumentException("otapEnvironment");
    }

    public static Uri GetUpdateManagerDownloadsLocationUriByOtapEnvironment(OtapEnvironments otapEnvironment)
    {
      foreach (var updateManagerDownloadsLocation in UpdateManagerDownloadsLocation.UpdateManagerDownloadsLocations)
      {
        if (otapEnvironment == updateManagerDownloadsLocation.Name)
        {
          return updateManagerDownloadsLocation.Uri;
        }
      }

      throw new ArgumentException("otapEnvironment");
    }
  }
}
