namespace quameVik.CoreFoundation
{
    /// <summary>A request parameter of the Weibo web interface; requests sort them by name.</summary>
    public class WeiboParameter
    {
        public string Name { get; set; }
    }
}
