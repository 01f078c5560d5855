using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// What the program knows about apps: the names of the App Store's genres by their ids (the
    /// genreId of a package's iTunesMetadata.plist).
    /// </summary>
    public class SoftManageDB
    {
        private static readonly SoftManageDB instance = new SoftManageDB();

        /// <summary>Genre id, English name, Chinese name.</summary>
        private readonly Dictionary<string, string[]> genres = new Dictionary<string, string[]>();

        private SoftManageDB()
        {
            string[,] table =
            {
                { "6000", "Business", "商务" }, { "6001", "Weather", "天气" }, { "6002", "Utilities", "工具" },
                { "6003", "Travel", "旅游" }, { "6004", "Sports", "体育" }, { "6005", "Social Networking", "社交" },
                { "6006", "Reference", "参考" }, { "6007", "Productivity", "效率" }, { "6008", "Photo & Video", "摄影与录像" },
                { "6009", "News", "新闻" }, { "6010", "Navigation", "导航" }, { "6011", "Music", "音乐" },
                { "6012", "Lifestyle", "生活" }, { "6013", "Health & Fitness", "健康健美" }, { "6014", "Games", "游戏" },
                { "6015", "Finance", "财务" }, { "6016", "Entertainment", "娱乐" }, { "6017", "Education", "教育" },
                { "6018", "Books", "图书" }, { "6020", "Medical", "医疗" }, { "6021", "Newsstand", "报刊杂志" },
                { "6022", "Catalogs", "商品指南" }, { "6023", "Food & Drink", "美食佳饮" }, { "6024", "Shopping", "购物" },
                { "6025", "Stickers", "贴纸" }, { "6026", "Developer Tools", "开发者工具" }, { "6027", "Graphics & Design", "图形和设计" }
            };
            for (int i = 0; i < table.GetLength(0); i++)
            {
                genres[table[i, 0]] = new[] { table[i, 1], table[i, 2] };
            }
        }

        public static SoftManageDB GetInstance()
        {
            return instance;
        }

        /// <summary>The genre's name in the language ("zh-…" Chinese, else English); "" for an unknown id.</summary>
        public string Get_GenreText_by_GenreId(string genreId, string language)
        {
            string[] names;
            if (genreId == null || !genres.TryGetValue(genreId, out names))
            {
                return string.Empty;
            }
            return names[language != null && language.StartsWith("zh") ? 1 : 0];
        }
    }
}
