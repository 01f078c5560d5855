/*
 * Keeps a podcast playlist's items sorted into album groups, where each track item points at a
 * group item whose title matches the track's album. A missing group is created at the head of the
 * list. Group ids and item ids both come from the track file namer's counter. RemoveMissingTracks
 * first groups every track of the given master playlist. It then walks the list backwards,
 * deleting items whose tracks that playlist no longer holds and deleting any group left with no
 * members.
 */
using SharePodLib;
using SharePodLib.Parsers.iTunesDB;
using TrackFileNaming;

namespace PodcastSync
{
	internal class PodcastPlaylistSync
	{
#region Variable Declaration
		private SharePodLib.Parsers.iTunesDB.Playlist _Grouper;
		private SharePodLib.IPod _iPod;
#endregion

		public PodcastPlaylistSync(SharePodLib.IPod iPod, SharePodLib.Parsers.iTunesDB.Playlist Grouper)
		{
			this._iPod = iPod;
			this._Grouper = Grouper;
			this._Grouper.IsPodcastPlaylist = true;
		}

		public void AddTrack(SharePodLib.Parsers.iTunesDB.Track newTrack)
		{
			SharePodLib.Parsers.iTunesDB.PlaylistItem groupitem = null;
			foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem i in this._Grouper.GetGroupItems())
			{
				// The casts to object force a reference comparison, so only the very same track
				// instance matches.
				if ((object)i.Track == (object)newTrack)
				{
					groupitem = i;
					break;
				}
			}
			// A nonzero GroupId marks an item already placed in a group, so returning here avoids
			// taking another counter value.
			if (groupitem != null && groupitem.GroupId != 0)
			{
				return;
			}
			SharePodLib.Parsers.iTunesDB.PlaylistItem parentgroup = this.GetParentGroup(newTrack.Album);
			if (groupitem == null)
			{
				groupitem = new SharePodLib.Parsers.iTunesDB.PlaylistItem();
				groupitem.Track = newTrack;
				this._Grouper.InsertItem(groupitem, -1);
			}
			// GroupHasItems and GetGroupById find membership only through this parent id.
			groupitem.PodcastGroupParentId = parentgroup.GroupId;
			groupitem.GroupId = ((TrackFileNamer)this._iPod.GetTrackFileNamer()).NextFileCounter();
		}

		/// <summary>
		/// Removes the item, then deletes its parent group once no other item still names it as
		/// parent.
		/// </summary>
		public void InsertItemIntoGroup(SharePodLib.Parsers.iTunesDB.PlaylistItem item)
		{
			this._Grouper.DeleteItem(item);
			SharePodLib.Parsers.iTunesDB.PlaylistItem Group = this.GetGroupById(item.PodcastGroupParentId);
			if (Group == null)
			{
				return;
			}
			if (this.GroupHasItems(Group))
			{
				return;
			}
			this._Grouper.DeleteItem(Group);
		}

		private SharePodLib.Parsers.iTunesDB.PlaylistItem GetParentGroup(string album)
		{
			foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem i in this._Grouper.GetGroupItems())
			{
				if (!i.IsPodcastGroup)
				{
					continue;
				}
				if (i.PodcastGroupTitle == album)
				{
					return i;
				}
			}
			return this.CreateParentGroup(album);
		}

		private SharePodLib.Parsers.iTunesDB.PlaylistItem CreateParentGroup(string album)
		{
			SharePodLib.Parsers.iTunesDB.PlaylistItem spi = new SharePodLib.Parsers.iTunesDB.PlaylistItem();
			spi.PodcastGroupTitle = album;
			spi.IsPodcastGroup = true;
			spi.PodcastGroupParentId = 0;
			spi.GroupId = ((TrackFileNamer)this._iPod.GetTrackFileNamer()).NextFileCounter();
			// Index 0 places group items ahead of the track items.
			this._Grouper.InsertItem(spi, 0);
			return spi;
		}

		private bool GroupHasItems(SharePodLib.Parsers.iTunesDB.PlaylistItem groupitem)
		{
			foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem i in this._Grouper.GetGroupItems())
			{
				if (i.PodcastGroupParentId == groupitem.GroupId)
				{
					return true;
				}
			}
			return false;
		}

		private SharePodLib.Parsers.iTunesDB.PlaylistItem GetGroupById(int id)
		{
			foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem spi in this._Grouper.GetGroupItems())
			{
				if (spi.GroupId == id)
				{
					return spi;
				}
			}
			return null;
		}

		internal void RemoveMissingTracks(SharePodLib.Parsers.iTunesDB.Playlist oldMasterPlaylist)
		{
			for (int index2 = 0; index2 < oldMasterPlaylist.GetItemCount(); index2++)
			{
				if (oldMasterPlaylist[index2] == null)
				{
					continue;
				}
				this.AddTrack((SharePodLib.Parsers.iTunesDB.Track)oldMasterPlaylist[index2]);
			}
			int index5 = this._Grouper.GetItemCount() - 1;
			while (index5 >= 0)
			{
				if (this._Grouper.GetItemCount() == 0)
				{
					return;
				}
				if (!this._Grouper.GetItem(index5).IsPodcastGroup)
				{
					if (!oldMasterPlaylist.ContainsTrack((SharePodLib.Parsers.iTunesDB.Track)this._Grouper[index5]))
					{
						this.InsertItemIntoGroup(this._Grouper.GetItem(index5));
						// Deleting an item and possibly its group shifts positions, so the scan
						// restarts from the end; with five items, removing index 3 and its group
						// leaves three, and the index becomes 3, then 2.
						index5 = this._Grouper.GetItemCount();
					}
				}
				index5 = index5 - 1;
			}
		}
	}
}
