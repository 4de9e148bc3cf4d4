/// <summary>
/// Plain record of a distribution server's name, network endpoint, Windows credentials and root
/// path.
/// </summary>
public class DistServer
{
	public string DistServerName { get; set; }

	public string DistServerIp { get; set; }

	public int DistServerPort { get; set; }

	public string WinLogin { get; set; }

	public string WinPwd { get; set; }

	public string RootPath { get; set; }
}
