/*
 * Exposes a static flag whose getter always returns true; assignments to it are discarded.
 */
namespace MiviTro.Professional.Control
{
	using System;
	
	public static class Dump
	{
		
		public static Boolean StartUp
		{
			get
			{
             return true;
			}
			
			set
			{
			}
			
		}
		
	}
	
}
