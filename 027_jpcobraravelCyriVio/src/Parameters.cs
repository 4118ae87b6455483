/*
 * Keeps an ordered list of Parameter objects and raises CollectionModified, with the index and the
 * item, after each insertion.
 */
using System;
using System.Collections;

namespace jp.co.braravel.CyriVio
{
	public class Parameters : CollectionBase
	{
		public event ParametersModified_EventHandler CollectionModified;

		public Parameter Add( Parameter NewParam )
		{
			List.Add( NewParam );
			return NewParam;
		}
		public Parameter this[int index]
		{
			get{ return ( Parameter )List[index]; }
			set{ List[index] = value; }
		}

		public bool Contains( Parameter Param )
		{
			return List.Contains( Param );
		}

		/// <summary>
		/// Checks every entry and returns true if any Name matches exactly; an empty list gives
		/// false.
		/// </summary>
		public bool Contains( string Param )
		{
			bool retval = false;
			foreach( Parameter p in List )
			{
				if( p.Name == Param )
					retval = true;
			}
			return retval;
		}

		/// <summary>
		/// Runs after Add and Insert but not after indexer assignment, which raises no event;
		/// listeners are notified before the base handler runs.
		/// </summary>
		protected override void OnInsertComplete( int index, object value )
		{
			ParameterModifiedEventArgs e = new ParameterModifiedEventArgs();
			
			e.Index = index;
			e.Parameter = ( Parameter )value;
			
			if( CollectionModified != null )
				CollectionModified( this, e );
			base.OnInsertComplete( index, value );
		}
	}
	public class ParameterModifiedEventArgs : EventArgs
	{
		public int Index;
		public Parameter Parameter;
	}

	public class Parameter
	{
		protected string m_stringName = "";
		
		public Parameter() { }
		public Parameter( string ParameterName ) { m_stringName = ParameterName; }

		public string Name { 
			get { return m_stringName; }
			set { 
				m_stringName = value;
			}
		}

		public override string ToString()
		{
			return m_stringName;
		}
	}
}
