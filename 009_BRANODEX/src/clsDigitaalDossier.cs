/*
 * Creates and migrates the tables that describe the folder schemas for digital dossiers, and
 * builds the matching directory trees on disk. DataBaseBijwerken creates tblExplFoldersParent and
 * tblExplFoldersDossierSchemas, seeds a first schema, and copies the rows of the older folder
 * tables into numbered schemas. MaakDossier reads the top-level folder names of one schema, and
 * MaakSubMappen walks the SubMap1 to SubMap4 columns below each of them. Both methods record
 * failures in the shared bAllesGoedGegaan and mappenMsg fields, which MaakDossier resets on entry
 * and reports once at the end. FormatSize and GetFolderSize turn byte counts into readable text
 * and add up the bytes under a folder.
 */
using System;
using System.Data;
using System.IO;

namespace BRANODEX
{
    /// <summary>
    /// MaakDossier and MaakSubMappen keep their error state in instance fields, so results depend
    /// on the whole call tree that started at the last MaakDossier call.
    /// </summary>
    public class clsDigitaalDossier
    {
        /// <summary>
        /// Runs every statement through ExecSQL on the given connection, in a fixed order. It
        /// creates the tables, seeds schema 1 when the parent table is empty, and then, while fewer
        /// than two schemas exist, turns each non-empty old folder table into its own schema.
        /// </summary>
        public void DataBaseBijwerken(DataBase PMdbCloneConn1)
        {
            string strSQL = "";
            int iTotalRecs = 0;
            DataTable dt = null;

            // The identity column starts at 1, so the first row inserted after the table is
            // created or truncated becomes schema 1.
            strSQL = " CREATE TABLE [dbo].[tblExplFoldersParent] ( " +
                "[DossierSchemaID] [int] IDENTITY(1,1) NOT NULL, " +
                "[DossierSchemaNaam] [nvarchar](100) NULL " +
                ") ON [PRIMARY]";
            PMdbCloneConn1.ExecSQL(strSQL);
            strSQL = " ALTER TABLE [dbo].[tblExplFoldersParent] ADD CONSTRAINT [PK_tblExplFoldersParent] PRIMARY KEY CLUSTERED ( [DossierSchemaID] ) ON [PRIMARY]";
            PMdbCloneConn1.ExecSQL(strSQL);

            // Holds one row per folder path. Dossier_id is the top folder, Submap1 to Submap4 are
            // the deeper levels, and DossierSchemaID links the row to a row of
            // tblExplFoldersParent.
            if (!PMdbCloneConn1.TableExists("tblExplFoldersDossierSchemas"))
            {
                strSQL = " CREATE TABLE [dbo].[tblExplFoldersDossierSchemas] ( " +
                    "[DirID]            [int] IDENTITY(1,1) NOT NULL, " +
                    "[DossierSchemaID]  [int] DEFAULT 1 NOT NULL, " +
                    "[Dossier_id]       [nvarchar](100) NULL, " +
                    "[Submap1]          [nvarchar](100) NULL, " +
                    "[Submap2]          [nvarchar](100) NULL, " +
                    "[Submap3]          [nvarchar](100) NULL, " +
                    "[Submap4]          [nvarchar](100) NULL " +
                    ") ON [PRIMARY]";
                PMdbCloneConn1.ExecSQL(strSQL);
                strSQL = " ALTER TABLE [dbo].[tblExplFoldersDossierSchemas] ADD CONSTRAINT [PK_tblExplFoldersDossierSchemas] PRIMARY KEY CLUSTERED ( [DirID] ) ON [PRIMARY]";
                PMdbCloneConn1.ExecSQL(strSQL);
            }

            if (PMdbCloneConn1.TableExists("tblExplFoldersParent"))
            {
                // COUNT returns one row, so the loop just copies that single value into
                // iTotalRecs.
                strSQL = " SELECT COUNT(DossierSchemaID) as total_records FROM tblExplFoldersParent";
                dt = new DataTable();
                PMdbCloneConn1.GetData(strSQL, dt);
                foreach (DataRow dr in dt.Rows)
                {
                    iTotalRecs = Convert.ToInt32(dr["total_records"]);
                }
                // TRUNCATE resets the identity seed, so 'Schema1' gets DossierSchemaID 1, which
                // matches the hard-coded 1 in the two folder rows inserted next.
                if (iTotalRecs == 0)
                {
                    strSQL = " TRUNCATE TABLE tblExplFoldersParent";
                    PMdbCloneConn1.ExecSQL(strSQL);
                    strSQL = " INSERT INTO tblExplFoldersParent (DossierSchemaNaam) VALUES ('Schema1')";
                    PMdbCloneConn1.ExecSQL(strSQL);
                    strSQL = " INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id) VALUES (1, 'Post inkomend')";
                    PMdbCloneConn1.ExecSQL(strSQL);
                    strSQL = " INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id) VALUES (1, 'Post uitgaand')";
                    PMdbCloneConn1.ExecSQL(strSQL);
                }
                // The count is read again because the seeding step above may have just added a
                // schema.
                strSQL = " SELECT COUNT(DossierSchemaID) as total_records FROM tblExplFoldersParent";
                dt = new DataTable();
                PMdbCloneConn1.GetData(strSQL, dt);
                foreach (DataRow dr in dt.Rows)
                {
                    iTotalRecs = Convert.ToInt32(dr["total_records"]);
                }
                // The migration below runs only while the parent table holds fewer than two
                // schemas.
                if (iTotalRecs < 2)
                {
                    string strTabel = "";
                    // i selects the source table: 0 is tblExplFolders, and 1 to 3 are
                    // tblExplFoldersEigen1 to tblExplFoldersEigen3. The new schema ID is i + 2, so
                    // tblExplFolders becomes schema 2 and tblExplFoldersEigen3 becomes schema 5.
                    for (int i = 0; i <= 3; i++)
                    {
                        if (i == 0)
                        {
                            strTabel = "tblExplFolders";
                        }
                        else
                        {
                            strTabel =  "tblExplFoldersEigen" + i.ToString();
                        }
                        strSQL = " SELECT COUNT(Dir_id) as total_records FROM " + strTabel;
                        dt = new DataTable();
                        // Resets the count so that a query returning no rows counts as zero
                        // instead of carrying over the previous table's count.
                        iTotalRecs = 0;
                        PMdbCloneConn1.GetData(strSQL, dt);
                        foreach (DataRow dr in dt.Rows)
                        {
                            iTotalRecs = Convert.ToInt32(dr["total_records"]);
                        }
                        if (iTotalRecs != 0)
                        {
                            // IDENTITY_INSERT allows the explicit ID i + 2, so each schema ID
                            // stays tied to its source table even when earlier tables are skipped.
                            // For example, if only tblExplFoldersEigen2 has rows, only schema 4 is
                            // created.
                            strSQL = " SET IDENTITY_INSERT tblExplFoldersParent ON; INSERT INTO tblExplFoldersParent (DossierSchemaID, DossierSchemaNaam) VALUES (" + (i + 2).ToString() + ", 'Schema" + (i + 2).ToString() + "'); SET IDENTITY_INSERT tblExplFoldersParent OFF;";
                            PMdbCloneConn1.ExecSQL(strSQL);
                            // Copies every folder row of the source table into the new schema,
                            // keeping the top folder and all four subfolder levels.
                            strSQL = "INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID,Dossier_id,Submap1,Submap2,Submap3,Submap4) SELECT " + (i + 2).ToString() + ",Dossier_id,Submap1,Submap2,Submap3,Submap4 FROM " + strTabel;
                            PMdbCloneConn1.ExecSQL(strSQL);

                            // Voeg een Algemene Correspondentie Folder toe als deze niet gedefinieerd is.
                            long DirID = 0;
                            try
                            {
                                // Any exception from the lookup or the conversion leaves DirID at
                                // 0, which the next check treats as "no such folder".
                                DirID = Convert.ToInt64(PMdbCloneConn1.GetValue("DirID", "tblExplFoldersDossierSchemas", "DossierSchemaID=" + (i + 2).ToString() + " AND Dossier_id='Algemene correspondentie'"));
                            }
                            catch { }
                            if (DirID == 0) // Indien geen Algemene Correspondentie gevonden, OK.
                            {
                                strSQL = " INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id) VALUES (" + (i + 2).ToString() + ", 'Algemene correspondentie')";
                                PMdbCloneConn1.ExecSQL(strSQL);
                            }                                
                        }
                    }
                    // SQL Server fills existing rows with the default when it adds a NOT NULL
                    // column, so every tblNAW row starts on schema 2. The next statement moves
                    // rows with JNKlant = 0 to schema 1.
                    strSQL = " ALTER TABLE dbo.tblNAW ADD [DossierSchemaNr] [int] DEFAULT 2 NOT NULL";
                    PMdbCloneConn1.ExecSQL(strSQL);
                    strSQL = " UPDATE dbo.tblNAW SET DossierSchemaNr=1 WHERE [JNKlant]=0";
                    PMdbCloneConn1.ExecSQL(strSQL);
                    strSQL = " ALTER TABLE dbo.tblExplFoldersEigen3 ADD [DossierSchemaID] [int] DEFAULT 0 NOT NULL";
                    PMdbCloneConn1.ExecSQL(strSQL);
                }
            }
        }

        /// <summary>
        /// Returns the row count of the parent table, which is the number of defined schemas.
        /// </summary>
        public int CountDossierSchemas(DataBase PMdbCloneConn1)
        {
            return PMdbCloneConn1.GetCount("tblExplFoldersParent");
        }

        Miscelaneous PMmisc = new Miscelaneous();
        /// <summary>
        /// Becomes false after any recorded failure in MaakDossier or MaakSubMappen, and is
        /// returned by MaakDossier.
        /// </summary>
        private bool bAllesGoedGegaan = true;
        /// <summary>
        /// Collects one line per failure in the form "message - path", below the heading that
        /// MaakDossier sets.
        /// </summary>
        private string mappenMsg = "";

        /// <summary>
        /// Builds the full dossier, not only the year folder.
        /// </summary>
        public bool MaakDossier(DataBase PMdbCloneConn1, string sDigDos, string sZoekCode, int iSchemaID, int iJaar)
        {
            return MaakDossier(PMdbCloneConn1, sDigDos, sZoekCode, iSchemaID, iJaar, false);
        }

        /// <summary>
        /// Creates sDigDos\sZoekCode\&lt;top folder&gt; for each distinct Dossier_id of the schema,
        /// with subfolders below each. It shows at most one error box and returns false if any
        /// failure was recorded. For a folder named JAAR, iJaar chooses the year folders: -1 gives
        /// last year and this year, 0 gives the first missing year, and any other value gives that
        /// year only.
        /// </summary>
        public bool MaakDossier(DataBase PMdbCloneConn1, string sDigDos, string sZoekCode, int iSchemaID, int iJaar, bool AlleenJaarmapMaken)
        {
            bAllesGoedGegaan = true;
            mappenMsg = "De volgende fouten zijn opgetreden:";
            DataTable dtHoofdMap = new DataTable();
            string sSQL = "";
            string sMap = sDigDos;

            // GROUP BY returns each top folder once, even though the schema holds one row per
            // subfolder path.
            sSQL = " SELECT Dossier_id AS HoofdMap FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" + iSchemaID.ToString() + " GROUP BY Dossier_id";
            PMdbCloneConn1.GetData(sSQL, dtHoofdMap);
            foreach (DataRow dr in dtHoofdMap.Rows)
            {
                string strHoofdMap = "";
                if (dr["HoofdMap"] != DBNull.Value)
                {
                    strHoofdMap = dr["HoofdMap"].ToString().Trim();
                    // The JAAR check ignores case. With AlleenJaarmapMaken, every other top folder
                    // is skipped.
                    if (AlleenJaarmapMaken && strHoofdMap.ToUpper().Trim() != "JAAR")
                    { continue; }
                    // IOException is ignored here. Any other exception, such as missing access
                    // rights, is recorded and the folder's subtree is skipped.
                    try { System.IO.Directory.CreateDirectory(sMap + "\\" + sZoekCode + "\\" + strHoofdMap); }
                    catch (System.IO.IOException) { }
                    catch (Exception ex)
                    {
                        bAllesGoedGegaan = false;
                        mappenMsg = mappenMsg + System.Environment.NewLine + ex.Message + " - " + strHoofdMap;
                        continue;
                    }
                    int iJaarStart = 0;
                    int iJaarStop = 0;
                    if (strHoofdMap.ToUpper().Trim() == "JAAR")
                    {
                        // If this year is Y, the default range is Y-1 to Y, so two year folders
                        // are made.
                        iJaarStart = System.DateTime.Today.Year - 1; // Eigen dossieridentification kan zijn: jaat - 1 (vorig jaar).
                        iJaarStop = System.DateTime.Today.Year;

                        if (iJaar != -1)
                        {
                            // Starts at last year and steps past each year folder that already
                            // exists, stopping at the first one that is missing. If Y-1 and Y
                            // exist, the range becomes Y+1 to Y+1, so exactly one new year folder
                            // is made.
                            if (iJaar == 0)
                            {
                                iJaarStop = 0;          
                                do
                                {
                                    if (System.IO.Directory.Exists(sDigDos + "\\" + sZoekCode + "\\" + strHoofdMap + "\\" + iJaarStart.ToString()))
                                    {
                                        iJaarStart += 1;
                                    }
                                    else
                                    {
                                        iJaarStop = iJaarStart;
                                    }
                                } while (iJaarStop == 0);
                            }
                            else
                            {
                                // Any other year gives a range of just that single year.
                                iJaarStart = iJaar;
                                iJaarStop = iJaar;
                            }
                        }

                        for (int i = iJaarStart; i <= iJaarStop; i++)
                        {
                            string sHoofdMapPath = sMap + "\\" + sZoekCode + "\\" + strHoofdMap + "\\" + i.ToString();
                            if (i == 0) 
                            {
                                sHoofdMapPath = sMap + "\\" + sZoekCode + "\\" + strHoofdMap;
                            }
                            else
                            {
                                // At this level an IOException is recorded as well, and the year
                                // folder's subtree is skipped.
                                try { System.IO.Directory.CreateDirectory(sHoofdMapPath); }
                                catch (System.IO.IOException exIO)
                                {
                                    bAllesGoedGegaan = false;
                                    mappenMsg = mappenMsg + System.Environment.NewLine + exIO.Message + " - " + sHoofdMapPath;
                                    continue;
                                }
                                catch (Exception ex)
                                {
                                    bAllesGoedGegaan = false;
                                    mappenMsg = mappenMsg + System.Environment.NewLine + ex.Message + " - " + sHoofdMapPath;
                                    continue;
                                }
                            }
                            // Each year folder gets the schema's full subfolder tree, starting at
                            // level 1 with an empty name array.
                            MaakSubMappen(PMdbCloneConn1, sHoofdMapPath, iSchemaID, 1, strHoofdMap, new string[] { "", "", "", "" });
                        }
                    }
                    else
                    {
                        string sHoofdMapPath = sMap + "\\" + sZoekCode + "\\" + strHoofdMap;
                        MaakSubMappen(PMdbCloneConn1, sHoofdMapPath, iSchemaID, 1, strHoofdMap, new string[] { "", "", "", "" });
                    }
                }
            }
            dtHoofdMap.Dispose();
            if (!bAllesGoedGegaan)
            {
                // All collected errors are shown together in one error box.
                PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het dossier!" + System.Environment.NewLine +
                    System.Environment.NewLine + ".NET foutmelding: " + mappenMsg + System.Environment.NewLine +
                    System.Environment.NewLine + "Mogelijk hebben de betreffende folders een verborgen status of heeft u anderszins via uw Windows-account geen rechten om de betreffende mappen in te zien of te benaderen.", "", null);
            }
            return bAllesGoedGegaan;
        }

        /// <summary>
        /// Recursion level L reads column SubMapL, for L from 1 to 4, and stops past 4. Each query
        /// is filtered by the dossier and by the ancestor names held in sNaam[0] to sNaam[L-2].
        /// </summary>
        public void MaakSubMappen(DataBase PMdbCloneConn1, string sMap, int iSchemaID, int iLevel, string sDossier, string[] sNaam)
        {
            if (iLevel > 4) { return; }

            string strMapN = "SubMap" + iLevel.ToString();
            DataTable dtSubMap = new DataTable();
            // Single quotes are doubled in every string value. At level 3, for example, the query
            // also filters SubMap1 = sNaam[0] and SubMap2 = sNaam[1].
            string sSQL = "SELECT DISTINCT " + strMapN + " AS map FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" + iSchemaID.ToString() + " AND Dossier_id = '" + (sDossier ?? "").Replace("'", "''") + "'";
            for (int i = 1; i <= iLevel - 1; i++)
            {
                sSQL += " AND SubMap" + i.ToString() + " = '" + (sNaam[i - 1] ?? "").Replace("'", "''") + "'";
            }
            PMdbCloneConn1.GetData(sSQL, dtSubMap);
            foreach (DataRow dr in dtSubMap.Rows)
            {
                string strMap = "";
                // A NULL means the path ends above this level, so no folder is made and the
                // recursion stops.
                if (dr["map"] != DBNull.Value)
                {   // Map(netwerk)
                    strMap = dr["map"].ToString().Trim();

                    try { System.IO.Directory.CreateDirectory(sMap + "\\" + strMap); }
                    catch (System.IO.IOException) { }
                    catch (Exception ex) {
                        bAllesGoedGegaan = false;
                        mappenMsg = mappenMsg + System.Environment.NewLine + ex.Message + " - " + sMap + "\\" + strMap;
                        continue;
                    }
                    // The same array is shared by the whole recursion. Each sibling overwrites its
                    // own slot before recursing, so deeper levels read only names set along the
                    // current path.
                    sNaam[iLevel - 1] = strMap;
                    MaakSubMappen(PMdbCloneConn1, sMap + "\\" + strMap, iSchemaID, iLevel + 1, sDossier, sNaam);
                }

            }
            dtSubMap.Dispose();
        }

        /// <summary>
        /// Uses 1024-based thresholds, and the number format follows the current culture. For
        /// example, 1536 gives 1.50 KB (or 1,50 KB). The last branch is reached only for NaN, since
        /// every comparison with NaN is false.
        /// </summary>
        public string FormatSize(double dblFileSize)
        {
            if (dblFileSize < 1024)
                return string.Format("{0:N0} B", dblFileSize);
            else if (dblFileSize < 1024 * 1024)
                return string.Format("{0:N2} KB", dblFileSize / 1024);
            else if (dblFileSize < 1024 * 1024 * 1024)
                return string.Format("{0:N2} MB", dblFileSize / (1024 * 1024));
            else if (dblFileSize >= 1024 * 1024 * 1024)
                return string.Format("{0:N2} GB", dblFileSize / (1024 * 1024 * 1024));
            else
                return "niet vastgesteld.";
        }

        /// <summary>
        /// Recursively sums file lengths in bytes. Errors from unreadable folders propagate to the
        /// caller.
        /// </summary>
        public double GetFolderSize(string physicalPath)
        {
            double totalBytes = 0;

            //*roep de DirectoryInfo methode
            DirectoryInfo info = new DirectoryInfo(physicalPath);

            //*haalt de subfolders en bestanden uit het bezette pad
            Array files = info.GetFiles();
            // Each subfolder is summed by a recursive call on its full path.
            Array subfolders = info.GetDirectories();

            //*tel de grootte van elk bestand op
            FileInfo fo = null;
            foreach (Object value in files)
            {
                fo = (FileInfo)value;
                // Length is in bytes, and the running total is kept as a double.
                totalBytes += fo.Length;
            }
            //*als er subfolders uit de verkregen array vervat zijn roep dan de GetFolderSize voor van elke subfolder
            //de grootte op met een recursieve methode
            DirectoryInfo di = null;
            foreach (Object value in subfolders)
            {
                di = (DirectoryInfo)value;
                totalBytes += GetFolderSize(di.FullName);
            }

            return totalBytes;
        }

    }
}
