/*
 * SQL CLR stored procedures that run inside the database over the caller's own connection and
 * stream every result straight to the client through SqlContext.Pipe. AuthorizeUser checks a
 * username and password and inserts a Security_Session row recording the user and application.
 * AuthorizeSession checks that a session is under 45 minutes old and logs an activity row. The
 * SelectMany procedures return module rows (applications, files, ribbons, ribbon bars, bar items,
 * commands) filtered through Security_UserRole and the role-link tables. Every procedure catches
 * its exceptions and sends their details as text messages, so the call ends without a SQL error.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using Microsoft.SqlServer.Server;

/// <summary>
/// Has only static procedures and one helper, with no fields, so calls share nothing but the tables
/// they read and write.
/// </summary>
public class StoredProcedures
{
	/// <summary>
	/// Returns the commands of one file that are linked through Security_CommandRole to any role of
	/// the session's user, joined to Module_File to add FileId and FileOrder. Because access is
	/// tested with IN, a command reached through two roles still comes back once. There is no age
	/// check on the session here, and no ORDER BY, so row order is not fixed.
	/// </summary>
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void SelectManyModule_Command(SqlGuid SessionGuid, SqlGuid FileGuid)
    {
        // The context connection reuses the calling session's connection, so the statements run
        // inside the caller's transaction instead of opening a new network connection.
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();
				
				string Statement = @"
                    SELECT 
                        MC.CommandGuid, MC.CommandId, MC.FileGuid, MF.FileId, MF.FileOrder, MC.CommandName, MC.CommandCode, MC.CommandType 

                    FROM 
                        Module_Command MC

                    INNER JOIN 
                        Module_File MF
                        ON MF.FileGuid = MC.FileGuid

                    WHERE 
                        MC.FileGuid = @FileGuid

                    AND
                        CommandGuid IN 
                        (
                            SELECT
                                SCR.CommandGuid

                            FROM 
                                Security_Session SS

                            INNER JOIN
                                Security_UserRole SUR
                                ON SS.UserGuid = SUR.UserGuid

                            INNER JOIN
                                Security_CommandRole SCR
                                ON SUR.RoleGuid = SCR.RoleGuid

                            WHERE 
                                SessionGuid = @SessionGuid
                        )
                ";
                
				SqlCommand Command = new SqlCommand(Statement, Connection);
				
				// SqlClient binds parameters by name, so the order they are added in doesn't
				// matter. A null SqlGuid is sent as NULL, and "= NULL" is never true, so a null
				// FileGuid or SessionGuid gives an empty result rather than an error.
				Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
                Command.Parameters.Add(new SqlParameter("@FileGuid", FileGuid));
			
				// ExecuteAndSend runs the query and pipes its rows directly to the client; nothing
				// comes back to this method.
				SqlContext.Pipe.ExecuteAndSend(Command);
			}
			catch(System.Exception e)
			{
				// The error details go out as informational messages and the exception is
				// swallowed, so the caller sees the call succeed and must inspect the messages.
				// Any rows already sent stay sent.
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                // Close runs on both the success and the failure path. The using block disposes
                // the connection again afterwards.
                Connection.Close();
            }
        }
    }
	
	/// <summary>
	/// Returns the items of one ribbon bar in BarItemOrder, and only if the bar is granted to one
	/// of the session user's roles through Security_RibbonBarRole. Access is checked per bar, not
	/// per item. A null ParentBarItemGuid makes the "IS NULL" test true, so every item of the bar
	/// is returned at all levels. A given GUID returns only the direct children of that item.
	/// </summary>
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void SelectManyModule_BarItem(SqlGuid SessionGuid, SqlGuid RibbonBarGuid, SqlGuid ParentBarItemGuid)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();
				
				string Statement = @"
                    SELECT 
                        BarItemGuid, BarItemId, RibbonBarGuid, ParentBarItemGuid, CommandGuid, BarItemName, BarItemImage, BarItemImageSize, BarItemTypeId, BarItemOrder 

                    FROM 
                        Module_BarItem

                    WHERE 
                        RibbonBarGuid IN 
                        (
                            SELECT
                                SRBR.RibbonBarGuid

                            FROM 
                                Security_Session SS

                            INNER JOIN
                                Security_UserRole SUR
                                ON SS.UserGuid = SUR.UserGuid

                            INNER JOIN
                                Security_RibbonBarRole SRBR
                                ON SUR.RoleGuid = SRBR.RoleGuid

                            WHERE 
                                SessionGuid = @SessionGuid
                        )

                    AND
	                    ((@ParentBarItemGuid IS NULL) OR (ParentBarItemGuid = @ParentBarItemGuid))

                    AND
	                    RibbonBarGuid = @RibbonBarGuid

                    ORDER BY 
                        BarItemOrder ASC
                ";
                
				SqlCommand Command = new SqlCommand(Statement, Connection);
				
				Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
                // @ParentBarItemGuid may be SqlGuid.Null on purpose; the statement's "IS NULL"
                // branch is what gives that value its all-items meaning.
                Command.Parameters.Add(new SqlParameter("@ParentBarItemGuid", ParentBarItemGuid));
                Command.Parameters.Add(new SqlParameter("@RibbonBarGuid", RibbonBarGuid));
			
				SqlContext.Pipe.ExecuteAndSend(Command);
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }
	
	/// <summary>
	/// Takes a username instead of a session, so it needs no session to exist and can be called
	/// before AuthorizeUser, which takes an ApplicationGuid. Applications are granted through
	/// Security_ApplicationRole. UserName is matched with plain equality, so case follows the
	/// column collation, unlike the LOWER comparison in AuthorizeUser. No ORDER BY is applied;
	/// ApplicationOrder is returned for the caller to sort by.
	/// </summary>
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void SelectManyModule_Application(SqlString Username)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();
				
				string Statement = @"
                    SELECT 
                        MA.ApplicationGuid, MA.ApplicationId, MA.ApplicationName, MA.ApplicationDescription, MA.ApplicationOrder

                    FROM 
                        Module_Application MA

                    WHERE
                        ApplicationGuid IN 
                        (
                            SELECT DISTINCT
                                SAR.ApplicationGuid

                            FROM 
                                Security_ApplicationRole SAR

                            INNER JOIN
                                Security_UserRole SUR
                                ON SAR.RoleGuid = SUR.RoleGuid

                            INNER JOIN
                                Security_User SU
                                ON SUR.UserGuid = SU.UserGuid

                            WHERE 
                                SU.UserName = @Username
                        )
                ";
                
				SqlCommand Command = new SqlCommand(Statement, Connection);
				
				Command.Parameters.Add(new SqlParameter("@Username", Username));
			
				SqlContext.Pipe.ExecuteAndSend(Command);
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }
	
	/// <summary>
	/// A session passes if its Security_Session row has a ProcessDateTime no more than 45 minutes
	/// before now. DATEDIFF(MI) counts minute boundaries crossed, so 10:00:59 to 10:45:00 gives 45
	/// and passes, while 10:00:00 to 10:46:00 gives 46 and fails. This procedure does not update
	/// ProcessDateTime, so each call does not extend the window.
	/// </summary>
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void AuthorizeSession(SqlGuid SessionGuid)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();

                string CommandString = "SELECT COUNT(UserGuid) FROM Security_Session WHERE SessionGuid = @SessionGuid AND DATEDIFF(MI, ProcessDateTime, GetDate()) <= 45 ";

                SqlCommand Command = new SqlCommand(CommandString, Connection);

                Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));

                // COUNT returns int, so the cast holds. Only a count of exactly 1 passes. A count
                // of 0 or more than 1 takes the else branch, and rows with a NULL UserGuid are not
                // counted.
                int SessionExists = (int)Command.ExecuteScalar();

                if (SessionExists == 1)
                {
                    // Only SessionGuid is supplied, so the SessionActivityGuid and ProcessDateTime
                    // that the next query reads must be filled in by the table itself.
                    string CommandString1 = "INSERT INTO Security_SessionActivity (SessionGuid) VALUES (@SessionGuid)";

                    SqlCommand Command1 = new SqlCommand(CommandString1, Connection);

                    Command1.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));

                    Command1.ExecuteNonQuery();


                    // Reads back the newest activity row by ProcessDateTime; when two rows of this
                    // session share a timestamp, TOP 1 may return either.
                    string Statement = "SELECT TOP 1 SessionActivityGuid FROM Security_SessionActivity WHERE SessionGuid = @SessionGuid ORDER BY ProcessDateTime DESC";
                
				    SqlCommand Command2 = new SqlCommand(Statement, Connection);
				
				        Command2.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
			
				        SqlContext.Pipe.ExecuteAndSend(Command2);
                }
                else
                {
                    // The failure branch still returns one row with a SessionActivityGuid column
                    // of type uniqueidentifier, the same shape as the success branch, so the
                    // caller reads one result layout and tells the cases apart by the value.
                    SqlCommand Command3 = new SqlCommand("SELECT CAST('00000000-0000-0000-0000-000000000000' AS UNIQUEIDENTIFIER) AS SessionActivityGuid", Connection);

                    SqlContext.Pipe.ExecuteAndSend(Command3);
                }
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }
	
	/// <summary>
	/// Returns the ribbons of the application stored on the session, in RibbonOrder, kept to those
	/// granted through Security_RibbonRole. The "=" subquery yields NULL for an unknown session or
	/// a NULL ApplicationGuid, and then no rows match. If more than one session row matched, the
	/// subquery error would land in the catch block.
	/// </summary>
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void SelectManyModule_Ribbon(SqlGuid SessionGuid)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();
				
				string Statement = @"
                    SELECT 
	                    RibbonGuid, RibbonId, RibbonName, RibbonOrder 

                    FROM 
	                    Module_Ribbon

                    WHERE 
	                    ApplicationGuid = 
	                    (
		                    SELECT
			                    ApplicationGuid

		                    FROM 
			                    Security_Session SS

		                    WHERE 
			                    SessionGuid = @SessionGuid
	                    )

                    AND
	                    RibbonGuid IN 
	                    (
		                    SELECT
			                    SRR.RibbonGuid

		                    FROM 
			                    Security_Session SS

		                    INNER JOIN
			                    Security_UserRole SUR
			                    ON SS.UserGuid = SUR.UserGuid

		                    INNER JOIN
			                    Security_RibbonRole SRR
			                    ON SUR.RoleGuid = SRR.RoleGuid

		                    WHERE 
			                    SessionGuid = @SessionGuid
	                    )

                    ORDER BY 
	                    RibbonOrder ASC
                ";
                
				SqlCommand Command = new SqlCommand(Statement, Connection);
				
				Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
			
				SqlContext.Pipe.ExecuteAndSend(Command);
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }
	
	/// <summary>
	/// Returns the bars of the given ribbon in RibbonBarOrder. It uses the same
	/// Security_RibbonBarRole grant that SelectManyModule_BarItem checks, so any bar listed here
	/// also passes that procedure's bar check.
	/// </summary>
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void SelectManyModule_RibbonBar(SqlGuid SessionGuid, SqlGuid RibbonGuid)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();
				
				string Statement = @"
                    SELECT 
	                    RibbonBarGuid, RibbonBarId, RibbonGuid, RibbonBarName, RibbonBarOrder 

                    FROM 
	                    Module_RibbonBar

                    WHERE 
	                    RibbonGuid = @RibbonGuid

                    AND
	                    RibbonBarGuid IN 
	                    (
		                    SELECT
			                    SRBR.RibbonBarGuid

		                    FROM 
			                    Security_Session SS

		                    INNER JOIN
			                    Security_UserRole SUR
			                    ON SS.UserGuid = SUR.UserGuid

		                    INNER JOIN
			                    Security_RibbonBarRole SRBR
			                    ON SUR.RoleGuid = SRBR.RoleGuid

		                    WHERE 
			                    SessionGuid = @SessionGuid
	                    )

                    ORDER BY 
	                    RibbonBarOrder ASC
                ";
                
				SqlCommand Command = new SqlCommand(Statement, Connection);
				
				Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
                Command.Parameters.Add(new SqlParameter("@RibbonGuid", RibbonGuid));
			
				SqlContext.Pipe.ExecuteAndSend(Command);
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }

	/// <summary>
	/// Checks the credentials in three queries and, on success, inserts a Security_Session row with
	/// a new GUID. The result is always one SessionGuid row. UserName is compared through LOWER on
	/// both sides, so "Ann" finds a stored "ann". The username must match exactly one active user,
	/// and then exactly one user row must also match the password.
	/// </summary>
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void AuthorizeUser(SqlString Username, SqlString Password, SqlGuid ApplicationGuid)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();

                string CommandString = "SELECT COUNT(UserGuid) FROM Security_User WHERE LOWER(UserName) = LOWER(@Username) AND Active = 1";

                SqlCommand Command = new SqlCommand(CommandString, Connection);

                Command.Parameters.Add(new SqlParameter("@Username", Username));

                int UsernameExists = (int)Command.ExecuteScalar();

                // Stays at its initial value unless both checks pass. The final SELECT returns it
                // either way, so the caller compares it with that initial value to tell failure
                // from success.
                Guid SessionGuid = Guid.Empty;

                if (UsernameExists == 1)
                {
                    string CommandString1 = "SELECT COUNT(UserGuid) FROM Security_User WHERE LOWER(Username) = LOWER(@Username) AND Password = @Password";

                    SqlCommand Command1 = new SqlCommand(CommandString1, Connection);

                    Command1.Parameters.Add(new SqlParameter("@Username", Username));
                    Command1.Parameters.Add(new SqlParameter("@Password", Password));

                    int Authorized = (int)Command1.ExecuteScalar();

                    if (Authorized == 1)
                    {
                        string CommandString2 = "SELECT UserGuid FROM Security_User WHERE LOWER(Username) = LOWER(@Username) AND Password = @Password";

                        SqlCommand Command2 = new SqlCommand(CommandString2, Connection);

                        Command2.Parameters.Add(new SqlParameter("@Username", Username));
                        Command2.Parameters.Add(new SqlParameter("@Password", Password));

                        // The cast cannot meet a null here, because Authorized == 1 has just shown
                        // that exactly one row matches the same filter.
                        Guid UserGuid = (Guid)Command2.ExecuteScalar();

                        // The GUID is made in C#, so it is known before the insert and can be
                        // returned without reading the row back.
                        SessionGuid = Guid.NewGuid();

                        string CommandString3 = "INSERT INTO Security_Session (SessionGuid, UserGuid, ApplicationGuid) VALUES (@SessionGuid, @UserGuid, @ApplicationGuid)";

                        SqlCommand Command3 = new SqlCommand(CommandString3, Connection);

                        Command3.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
                        Command3.Parameters.Add(new SqlParameter("@UserGuid", UserGuid));
                        // A null ApplicationGuid is stored as NULL. SelectManyModule_Ribbon, and
                        // SelectManyModule_File called without an application, then find no rows
                        // for that session.
                        Command3.Parameters.Add(new SqlParameter("@ApplicationGuid", ApplicationGuid));

                        Command3.ExecuteNonQuery();
                    }
                }

                
                // The method is void, so echoing the parameter as a one-row SELECT is how the
                // value reaches the client through the pipe.
                string Statement = "SELECT @SessionGuid AS SessionGuid";
                
				SqlCommand Command4 = new SqlCommand(Statement, Connection);
				
				Command4.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
			
				SqlContext.Pipe.ExecuteAndSend(Command4);
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }
	
	[Microsoft.SqlServer.Server.SqlProcedure]
    public static void SelectManyModule_File(SqlGuid SessionGuid, SqlGuid ApplicationGuid)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();
				
				string Statement = @"
                    SELECT 
                        MF.FileGuid, MF.FileId, MF.ApplicationGuid, MA.ApplicationName, MF.[FileName], MF.FileDescription, 
                        MF.FileUrl, MF.FilePath,
                        (CAST(MF.FileVersionMajor AS NVARCHAR) + '.' + CAST(MF.FileVersionMinor  AS NVARCHAR) + '.' + 
                        CAST(MF.FileVersionBuild  AS NVARCHAR) + '.' + CAST(MF.FileVersionRevision AS NVARCHAR))
                        AS FileVersion,
                        MF.FileTypeId, MF.FileOrder

                    FROM 
                        Module_File MF

                    INNER JOIN 
                        Module_Application MA ON MA.ApplicationGuid = MF.ApplicationGuid

                    WHERE 
                        MF.ApplicationGuid = 
                        (
                            SELECT
                                ApplicationGuid

                            FROM 
                                Security_Session SS

                            WHERE 
                                SessionGuid = @SessionGuid
                        )

                    AND
                        MF.ApplicationGuid IN 
                        (
                            SELECT
                                SAR.ApplicationGuid

                            FROM 
                                Security_Session SS

                            INNER JOIN
                                Security_UserRole SUR
                                ON SS.UserGuid = SUR.UserGuid

                            INNER JOIN
                                Security_ApplicationRole SAR
                                ON SUR.RoleGuid = SAR.RoleGuid

                            WHERE 
                                SessionGuid = @SessionGuid
                        )

                    ORDER BY 
                        FileOrder ASC
                ";

                // With an explicit ApplicationGuid the statement swaps the session's application
                // for that parameter. It keeps the role check, so asking for an application the
                // user has no role for returns no rows.
                if(!ApplicationGuid.IsNull)
                {
                    Statement = @"
                        SELECT 
                            MF.FileGuid, MF.FileId, MF.ApplicationGuid, MA.ApplicationName, MF.[FileName], MF.FileDescription, 
                            MF.FileUrl, MF.FilePath,
                            (CAST(MF.FileVersionMajor AS NVARCHAR) + '.' + CAST(MF.FileVersionMinor  AS NVARCHAR) + '.' + 
                            CAST(MF.FileVersionBuild  AS NVARCHAR) + '.' + CAST(MF.FileVersionRevision AS NVARCHAR))
                            AS FileVersion,
                            MF.FileTypeId, MF.FileOrder

                        FROM 
                            Module_File MF

                        INNER JOIN 
                            Module_Application MA ON MA.ApplicationGuid = MF.ApplicationGuid

                        WHERE 
                            MF.ApplicationGuid = @ApplicationGuid

                        AND
                            MF.ApplicationGuid IN 
                            (
                                SELECT
                                    SAR.ApplicationGuid

                                FROM 
                                    Security_Session SS

                                INNER JOIN
                                    Security_UserRole SUR
                                    ON SS.UserGuid = SUR.UserGuid

                                INNER JOIN
                                    Security_ApplicationRole SAR
                                    ON SUR.RoleGuid = SAR.RoleGuid

                                WHERE 
                                    SessionGuid = @SessionGuid
                            )

                        ORDER BY 
                            MF.FileOrder ASC
                    ";
                }
                
				SqlCommand Command = new SqlCommand(Statement, Connection);

                // Both branches bind @SessionGuid, which both statements use. Only the second
                // statement references @ApplicationGuid, so it is bound only when that statement
                // was chosen.
                if (ApplicationGuid.IsNull)
                {
				    Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));

                }
                else
                {
                    Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
                    Command.Parameters.Add(new SqlParameter("@ApplicationGuid", ApplicationGuid));

                }
			
				SqlContext.Pipe.ExecuteAndSend(Command);
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }

    /// <summary>
    /// Returns Value and Display pairs from a table and columns named by the caller. The names go
    /// through QuoteIdentifier, and only the session GUID is bound as a parameter. The EXISTS test
    /// is all or nothing: if the session's user has at least one role, every row of the table is
    /// returned, otherwise none. No session age is checked.
    /// </summary>
    [Microsoft.SqlServer.Server.SqlProcedure]
    public static void SelectManyLookup(SqlGuid SessionGuid, SqlString TableName, SqlString ValueColumnName, SqlString DisplayColumnName)
    {
        using (SqlConnection Connection = new SqlConnection("context connection=true"))
        {
			try
			{
				Connection.Open();
				
				string Statement;
				
				// The format slots are {0} for the table, {1} for the value column and {2} for the
				// display column. For example, "dbo.Country", "CountryId" and "Name" give SELECT
				// [CountryId] AS Value, [Name] AS Display FROM [dbo].[Country].
				Statement = String.Format(@" SELECT {1} AS Value, {2} AS Display FROM {0} WHERE EXISTS (SELECT SUR.RoleGuid FROM Security_Session SS INNER JOIN Security_UserRole SUR ON SS.UserGuid = SUR.UserGuid WHERE SS.SessionGuid = @SessionGuid) ", QuoteIdentifier(TableName.ToString()), QuoteIdentifier(ValueColumnName.ToString()), QuoteIdentifier(DisplayColumnName.ToString()));
                
				SqlCommand Command = new SqlCommand(Statement, Connection);
				
				Command.Parameters.Add(new SqlParameter("@SessionGuid", SessionGuid));
				
				SqlContext.Pipe.ExecuteAndSend(Command);
			}
			catch(System.Exception e)
			{
				SqlContext.Pipe.Send("An exception occured");
				
				SqlContext.Pipe.Send("Message: " + e.Message);
				SqlContext.Pipe.Send("Source: " + e.Source);
				SqlContext.Pipe.Send("Stack: " + e.StackTrace);
				SqlContext.Pipe.Send("Target: " + e.TargetSite);
			}
            finally
            {
                Connection.Close();
            }
        }
    }

    /// <summary>
    /// Splits the name on every dot and brackets each part. Each part is trimmed of spaces, loses
    /// any leading '[' and trailing ']' characters, and has each remaining ']' doubled. Examples: "
    /// dbo . My Table" becomes [dbo].[My Table], and a]b becomes [a]]b]. A dot inside brackets
    /// still splits, so "[a.b]" becomes [a].[b]. An empty part becomes [], which SQL Server
    /// rejects, so that call ends in the catch block.
    /// </summary>
    private static string QuoteIdentifier(string Name)
    {
        string[] Parts = Name.Split('.');

        for (int i = 0; i < Parts.Length; i++)
        {
            Parts[i] = "[" + Parts[i].Trim().TrimStart('[').TrimEnd(']').Replace("]", "]]") + "]";
        }

        return String.Join(".", Parts);
    }


}
